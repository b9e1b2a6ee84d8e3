#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs every test under Mono and Xvfb.
# Installs what it needs (Debian: mono-devel, xvfb, x11-utils, libgdiplus) when it is missing.
set -euo pipefail
cd "$(dirname "$0")"

need=""
command -v mono >/dev/null || need="mono-devel"
command -v Xvfb >/dev/null || need="$need xvfb"
command -v xdpyinfo >/dev/null || need="$need x11-utils"
ldconfig -p | grep -q libgdiplus || need="$need libgdiplus"
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi

dotnet build tests/VoiceRepMeeting.Tests/VoiceRepMeeting.Tests.vbproj -nologo -v q -clp:ErrorsOnly
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"

# Xvfb picks a free display and writes its number; the tests start once a client has connected.
displayfile=$(mktemp)
Xvfb -displayfd 1 -screen 0 1280x1024x24 >"$displayfile" 2>/dev/null &
xvfb=$!
trap 'kill $xvfb 2>/dev/null; wait $xvfb 2>/dev/null; rm -f "$displayfile"' EXIT
for _ in $(seq 100); do
  n=$(head -n 1 "$displayfile")
  [ -n "$n" ] && xdpyinfo -display ":$n" >/dev/null 2>&1 && break
  sleep 0.1
done
DISPLAY=":$n" mono "$runner" tests/VoiceRepMeeting.Tests/bin/Debug/net48/VoiceRepMeeting.Tests.dll -noshadow -noappdomain

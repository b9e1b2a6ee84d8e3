#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs every test under Mono and Xvfb.
# Installs what it needs (Debian: mono-devel, xvfb, libgdiplus) when it is missing.
set -euo pipefail
cd "$(dirname "$0")"

need=""
command -v mono >/dev/null || need="mono-devel"
command -v Xvfb >/dev/null || need="$need xvfb"
ldconfig -p | grep -q libgdiplus || need="$need libgdiplus"
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi

dotnet build tests/VoiceRepMeeting.Tests/VoiceRepMeeting.Tests.vbproj -nologo -v q -clp:ErrorsOnly
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"

n=90
while [ -e "/tmp/.X11-unix/X$n" ] || [ -e "/tmp/.X$n-lock" ]; do n=$((n + 1)); done
Xvfb ":$n" -screen 0 1280x1024x24 >/dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb 2>/dev/null || true' EXIT
sleep 1
DISPLAY=":$n" mono "$runner" tests/VoiceRepMeeting.Tests/bin/Debug/net48/VoiceRepMeeting.Tests.dll -noshadow

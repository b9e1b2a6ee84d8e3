#!/usr/bin/env bash
# Builds and starts the stand-in meeting hub, then the program on this display ($DISPLAY).
# The hub stops when the program ends.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build stubs/MeetingHub/MeetingHub.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build src/VoiceRepMeeting.vbproj -nologo -v q -clp:ErrorsOnly
mono stubs/MeetingHub/bin/Debug/net48/MeetingHub.exe &
hub=$!
trap 'kill $hub 2>/dev/null || true' EXIT
sleep 2
mono src/bin/Debug/net48/VoiceRepMeeting.exe

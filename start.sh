#!/usr/bin/env bash
# Builds and starts the program under Mono, against the stand-in server (stubs/Server). Where
# there is no display, under Xvfb with icewm, whose tray takes the program's notify icon.
set -eu
cd "$(dirname "$0")"
dotnet build src/InteliSIMToken.vbproj -nologo -v q
dotnet build stubs/Server/Server.vbproj -nologo -v q
source stubs/standin.sh src/bin/Debug/net48/InteliSIMToken.exe.config
pids="$STANDIN_PID"
trap 'kill $pids' EXIT
echo "Stand-in server on $STANDIN_URL, printing to $STANDIN_LOG"
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY="${XVFB_DISPLAY:-:99}"
  Xvfb "$DISPLAY" -screen 0 1280x800x24 & pids="$pids $!"
  sleep 1
  icewm & pids="$pids $!"
  echo "Under Xvfb on display $DISPLAY"
fi
mono src/bin/Debug/net48/InteliSIMToken.exe

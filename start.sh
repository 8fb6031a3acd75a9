#!/bin/bash
# Starts the stand-in server and lorneTra EKI (under Xvfb when no display is set).
set -e
cd "$(dirname "$0")"
[ -f caldeNex/src/bin/Debug/caldeNex.exe ] || dotnet build lorneTra.sln -nologo -v q
export MONO_IOMAP=all MONO_MANAGED_WATCHER=1 MONO_THREADS_PER_CPU=16
SERVER=stubs/Server/bin/Debug
mono $SERVER/StandInServer.exe > /tmp/standin-server.log &
SERVER_PID=$!
trap 'kill $SERVER_PID 2>/dev/null' EXIT
until grep -q READY /tmp/standin-server.log; do kill -0 $SERVER_PID 2>/dev/null || { echo "stand-in server failed: /tmp/standin-server.log"; exit 1; }; sleep 0.2; done
# The applications' installer: LineWin (older than the mirror's, so it gets updated) and Empanda.
APPS="$HOME/lorneTraApps"
[ -f "$APPS/LineWin/LineWin.exe" ] || mono stubs/App/bin/Debug/StandInApp.exe --install 'Software\e-Line\LineWin' 1.0 "$APPS/LineWin" LineWin.exe
[ -f "$APPS/Empanda/Empanda.exe" ] || mono stubs/App/bin/Debug/StandInApp.exe --install 'Software\e-Line\Empanda' 2.0 "$APPS/Empanda" Empanda.exe
if [ -n "$DISPLAY" ]; then
  mono caldeNex/src/bin/Debug/caldeNex.exe
else
  xvfb-run -a -s "-screen 0 1280x1024x24" bash -c 'openbox & trayer --edge bottom --align right --height 28 & sleep 1; mono caldeNex/src/bin/Debug/caldeNex.exe'
fi

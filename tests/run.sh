#!/bin/bash
# Builds everything and runs the tests under mono and Xvfb, then prints "N passed, N failed".
set -eo pipefail
cd "$(dirname "$0")/.."
dotnet build lorneTra.sln -nologo -v q
RUNNER="$HOME/.nuget/packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe"
OUT="$PWD/tests/bin/Debug"
export HOME="$(mktemp -d)" MONO_IOMAP=all MONO_MANAGED_WATCHER=1 MONO_THREADS_PER_CPU=64
# A window manager, so that windows can be minimised (tray).
TEST=(mono "$RUNNER" "$OUT/Tests.dll" --noheader --result="$OUT/TestResult.xml" --work="$OUT" "$@")
set +e
if [ -n "$DISPLAY" ]; then
  "${TEST[@]}"
else
  xvfb-run -a -s "-screen 0 1280x1024x24" bash -c 'openbox & sleep 1; "$@"' _ "${TEST[@]}"
fi
RC=$?
set -e
RUN=$(grep -o '<test-run [^>]*>' "$OUT/TestResult.xml")
echo "$(sed -E 's/.* passed="([0-9]+)".*/\1/' <<<"$RUN") passed, $(sed -E 's/.* failed="([0-9]+)".*/\1/' <<<"$RUN") failed"
exit $RC

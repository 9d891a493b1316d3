#!/usr/bin/env bash
# Builds everything and runs all tests: xunit's console runner under Mono, on a display of an Xvfb
# of its own, in the test assembly's folder (the runner's working folder: the keypad FIFO and the
# COM2/COM11 links live there). Windows Forms under Mono and Xvfb now and then loses a run to the
# display or to libgdiplus rather than to a test, so a failed run is run once more; a job that is
# broken fails both. Mono's crash reporter can hang after a crash, so each run has a time limit.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
dotnet build -nologo -v q "$top/tests/CesiumMag.Tests/CesiumMag.Tests.vbproj"
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
display=$((100 + RANDOM % 400))
while [ -e "/tmp/.X11-unix/X$display" ]; do display=$((display + 1)); done
Xvfb ":$display" -screen 0 1024x768x24 -nolisten tcp > /dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb' EXIT
for _ in $(seq 100); do [ -e "/tmp/.X11-unix/X$display" ] && break; sleep 0.1; done
run() {
    DISPLAY=":$display" MONO_IOMAP=all timeout -s KILL 1200 mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
        "$top/tests/CesiumMag.Tests/bin/Debug/net48/CesiumMag.Tests.dll" -noshadow -parallel none "$@"
}
run "$@" || { echo "The test run failed; running it once more."; run "$@"; }

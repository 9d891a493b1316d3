#!/usr/bin/env bash
# Builds everything and runs all tests: xunit's console runner under Mono, in an Xvfb display,
# in the test assembly's folder (the runner's working folder: the keypad FIFO and the COM2/COM11
# links live there). Windows Forms under Mono and Xvfb now and then loses a run to the display
# or to libgdiplus rather than to a test, so a failed run is run once more; a job that is broken
# fails both.
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
dotnet build -nologo -v q "$top/tests/CesiumMag.Tests/CesiumMag.Tests.vbproj"
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
run() {
    MONO_IOMAP=all xvfb-run -a -s "-screen 0 1024x768x24" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
        "$top/tests/CesiumMag.Tests/bin/Debug/net48/CesiumMag.Tests.dll" -noshadow -parallel none "$@"
}
run "$@" || { echo "The test run failed; running it once more."; run "$@"; }

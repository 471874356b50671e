#!/bin/sh
# Builds the program, the stand-ins and the tests, and runs every test (under Xvfb where no X
# display is set). The tests start the serial stand-in themselves, one network file a scenario.
cd "$(dirname "$0")/.." || exit 1
. stubs/setup.sh
dotnet build -nologo -v q tests/MeshMonitorUtility.Tests/MeshMonitorUtility.Tests.vbproj || exit 1
(cd tests/MeshMonitorUtility.Tests/bin/Debug/net48 && LD_PRELOAD=$stubs/ptyshim.so mono MeshMonitorUtility.Tests.exe)
status=$?
[ -n "$x_pids" ] && kill $x_pids
exit $status

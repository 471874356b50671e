#!/bin/sh
# Starts Mesh Monitor Utility with the mesh monitor stand-in on /dev/ttyUSB0 (pick that port in
# Serial Port > Setup), under Xvfb (display :99) where no X display is set.
# Usage: ./start.sh [network file]
cd "$(dirname "$0")" || exit 1
. stubs/setup.sh
dotnet build -nologo -v q src/MeshMonitorUtility.vbproj || exit 1
stubs/serial-line.sh "${1:-stubs/MeshMonitor/network.txt}" &
line=$!
sleep 2
LD_PRELOAD=$stubs/ptyshim.so mono src/bin/Debug/net48/MeshMonitorUtility.exe
kill $line $x_pids 2>/dev/null

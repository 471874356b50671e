#!/bin/sh
# Stand-in for the serial cable and the mesh monitor at its other end: socat makes a pseudo-
# terminal linked at $PORT (default /dev/ttyUSB0, a name SerialPort.GetPortNames lists under
# Mono) and joins it to the mesh monitor stand-in's standard input and output.
# Usage: stubs/serial-line.sh [network file] [log file]
here=$(cd "$(dirname "$0")" && pwd)
exec socat pty,link="${PORT:-/dev/ttyUSB0}",raw,echo=0 \
  EXEC:"mono $here/MeshMonitor/bin/Debug/net48/MeshMonitor.exe ${1:-$here/MeshMonitor/network.txt} ${2:-$here/mesh-monitor.log}"

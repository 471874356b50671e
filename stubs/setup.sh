#!/bin/sh
# Sourced from the project folder by start.sh and tests/run.sh: builds the stand-ins of stubs/
# (the pty shim and the mesh monitor stand-in) and, where no X display is set, starts Xvfb with
# openbox as window manager (the serial setup dialog needs window activation); x_pids names them.
stubs=$(pwd)/stubs
gcc -shared -fPIC -O2 -o "$stubs/ptyshim.so" "$stubs/ptyshim.c" -ldl || exit 1
dotnet build -nologo -v q "$stubs/MeshMonitor/MeshMonitor.vbproj" || exit 1
x_pids=""
if [ -z "$DISPLAY" ]; then
  export DISPLAY=:99
  Xvfb :99 -screen 0 1280x800x24 >/dev/null 2>&1 &
  x_pids=$!
  sleep 2
  openbox >/dev/null 2>&1 &
  x_pids="$x_pids $!"
  sleep 1
fi

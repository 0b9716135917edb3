#!/bin/sh
# Starts the VRsky that test.sh built on $DISPLAY, with the stand-ins of stubs/ for Windows.
cd "$(dirname "$0")"
USERPROFILE="$PWD/stubs/home" LD_PRELOAD="$PWD/stubs/batstart.so" exec mono src/bin/Debug/net48/VRsky.exe

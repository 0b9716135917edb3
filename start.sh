#!/bin/sh
# Starts the VRsky that test.sh built on $DISPLAY.
cd "$(dirname "$0")"
exec mono src/bin/Debug/net48/VRsky.exe

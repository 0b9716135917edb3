#!/bin/sh
# Installs what is missing, builds VRsky, its tests and the stand-ins of stubs/, and runs the
# tests one at a time under Xvfb with the xunit console runner under Mono.
set -e
cd "$(dirname "$0")"
missing=""
for package in mono-complete libgdiplus xvfb xauth fonts-droid-fallback python3-numpy python3-pil gcc; do
    dpkg -s "$package" >/dev/null 2>&1 || missing="$missing $package"
done
if [ -n "$missing" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing
fi
gcc -shared -fPIC -O2 -DCMD="\"$PWD/stubs/cmd\"" -o stubs/batstart.so stubs/batstart.c
dotnet build tests/VRsky.Tests.vbproj
runner=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3" -path '*/tools/net48/xunit.console.exe')
# -noreset: else Xvfb resets when its last client leaves, and a client that connects meanwhile fails.
xvfb-run -a -s "-screen 0 1280x800x24 -noreset" env USERPROFILE="$PWD/stubs/home" LD_PRELOAD="$PWD/stubs/batstart.so" \
    mono "$runner" tests/bin/Debug/net48/VRsky.Tests.dll -parallel none -noshadow

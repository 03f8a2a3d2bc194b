#!/bin/bash
# Installs what the build needs, builds the stand-ins in stubs/ and the program, and runs the tests
# on a virtual X display.
set -euo pipefail
cd "$(dirname "$0")"
export DEBIAN_FRONTEND=noninteractive DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1
apt-get update -q
apt-get install -y -q mono-devel xvfb xdotool libx11-dev gcc
mkdir -p stubs/bin
gcc -Wall -O2 -shared -fPIC -o stubs/bin/libkernel32.so stubs/kernel32.c
gcc -Wall -O2 -shared -fPIC -o stubs/bin/libuser32.so stubs/user32.c -lX11
gcc -Wall -O2 -o stubs/bin/gta_sa stubs/gta_sa.c
xvfb-run -a env MONO_IOMAP=all LD_LIBRARY_PATH="$PWD/stubs/bin" dotnet test tests/WindowsApplication1.Tests.vbproj

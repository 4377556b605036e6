#!/usr/bin/env bash
# Starts GPS Viewer under Mono beside the receiver stand-in. Type /tmp/ttyGPS0 as the port.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/GPSViewer.vbproj -nologo -v q
dotnet build stubs/Receiver/Receiver.vbproj -nologo -v q
gcc -shared -fPIC -o stubs/Receiver/libioctlshim.so stubs/Receiver/ioctl_shim.c -ldl
mono stubs/Receiver/bin/Debug/net48/Receiver.exe /tmp/ttyGPS0 stubs/Receiver/scenario.txt stubs/Receiver/locus.bin &
receiver=$!
trap 'kill $receiver' EXIT
sleep 1
MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/Receiver/libioctlshim.so" mono src/bin/Debug/net48/GPSViewer.exe

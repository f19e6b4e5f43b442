#!/bin/bash
# Builds FAT810App and the FAT810 device stand-in, then starts two stand-in devices and the program
# inside a private network namespace, where the program's broadcasts to 255.255.255.255 loop back to
# this machine. The stand-ins stop when the program ends. Starts Xvfb when there is no DISPLAY.
set -e
cd "$(dirname "$0")"
dotnet build src -nologo -v q
dotnet build stubs -nologo -v q
exec unshare -n bash -c '
ip link set lo up && ip route add default dev lo
DEVICE=stubs/bin/Debug/net48/FAT810Device.exe
mono $DEVICE 127.0.0.2 1001 00-18-4D-50-12-68 FAT810-Lobby & mono $DEVICE 127.0.0.3 1002 00-18-4D-50-12-6A FAT810-Office &
sleep 1
if [ -z "$DISPLAY" ]; then XVFB="xvfb-run -a"; fi
$XVFB mono src/bin/Debug/net48/FAT810App.exe
kill $(jobs -p)'

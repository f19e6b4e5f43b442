#!/bin/bash
# Builds FAT810App, the device stand-in and the tests, then runs the tests inside a private network
# namespace, where the program's broadcasts to 255.255.255.255 loop back to this machine.
set -eo pipefail
cd "$(dirname "$0")"
dotnet build tests -nologo -v q
RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
unshare -n bash -c 'ip link set lo up && ip route add default dev lo &&
    xvfb-run -a mono "$0" tests/bin/Debug/net48/FAT810App.Tests.dll' "$RUNNER"

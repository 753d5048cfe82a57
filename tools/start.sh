#!/bin/bash
# Builds the tuner and the ECU stand-in, joins them by a pseudo-terminal pair (the tuner's COM1,
# the stand-in's ECU) and starts both; what it started stops when the tuner's window closes.
set -e
root="$(cd "$(dirname "$0")/.." && pwd)"
source "$root/tools/monoconfig.sh"
dotnet build "$root/src" -v q -nologo
dotnet build "$root/stubs/ecu" -v q -nologo
app="$root/src/bin/Debug/net48"
cd "$app"
socat pty,link=COM1,raw,echo=0 pty,link=ECU,raw,echo=0 &
socatpid=$!
sleep 1
mono "$root/stubs/ecu/bin/Debug/net48/ECU.exe" ECU &
ecupid=$!
trap 'kill $ecupid $socatpid 2>/dev/null' EXIT
mono InjectionTuner.exe

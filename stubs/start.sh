#!/usr/bin/env bash
# Starts DMFC on a stand-in bus: socat makes the serial line /dev/ttyUSB9, and the device stand-in serves
# DMFC devices at addresses 1 and 3 on its other end. Run it on a display (Xvfb will do).
set -e
cd "$(dirname "$0")/.."
dotnet build -v q -nologo -clp:ErrorsOnly src/DMFC.vbproj
dotnet build -v q -nologo -clp:ErrorsOnly stubs/DMFCDevice/DMFCDevice.vbproj
rm -f /tmp/dmfc-devices
socat pty,link=/dev/ttyUSB9,raw,echo=0 pty,link=/tmp/dmfc-devices,raw,echo=0 &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
while [ ! -e /tmp/dmfc-devices ]; do sleep 0.1; done
bash stubs/serial-line.sh mono stubs/DMFCDevice/bin/Debug/net48/DMFCDevice.exe /tmp/dmfc-devices 1 3 &
bash stubs/serial-line.sh mono src/bin/Debug/net48/DMFC.exe

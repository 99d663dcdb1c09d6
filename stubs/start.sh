#!/usr/bin/env bash
# Starts DalveLin against the controller's stand-in: socat's pseudo-terminal pair as the serial
# cable, the stand-in on its end with the EEPROM image file (controller.eep in the project's root
# unless IMAGE names another), and the program, both with stubs/ptyshim.so preloaded.
# In the program, type /tmp/dalvelin-program as the port and press Connect.
set -e
cd "$(dirname "$0")/.."
gcc -shared -fPIC -o stubs/ptyshim.so stubs/ptyshim.c -ldl
dotnet build -v q -nologo stubs/ControllerStandIn/ControllerStandIn.vbproj
dotnet build -v q -nologo src/DalveLin.vbproj
socat pty,raw,echo=0,link=/tmp/dalvelin-program pty,raw,echo=0,link=/tmp/dalvelin-device &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
while [ ! -e /tmp/dalvelin-device ]; do sleep 0.1; done
export LD_PRELOAD=$PWD/stubs/ptyshim.so
mono stubs/ControllerStandIn/bin/Debug/net48/ControllerStandIn.exe /tmp/dalvelin-device "${IMAGE:-controller.eep}" &
mono src/bin/Debug/net48/DalveLin.exe

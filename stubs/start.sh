#!/bin/bash
# Starts WELDAVO with the controller stand-in in place of the real motor controller and cable:
# builds the program, the stand-in (stubs/controller) and the pty shim, starts the line
# (stubs/line.sh), runs the stand-in in the background reading this terminal, and runs the
# program until it is closed; then stops the stand-in and the line and removes the links.
#
# Run as root with an X display, from any folder:
#   xvfb-run -a bash stubs/start.sh          (or DISPLAY=:0 bash stubs/start.sh)
#   bash stubs/start.sh --build              only builds the three
# In the program's port dialog choose /dev/ttyUSB7 (WELDAVO_PORT=/dev/ttyUSBn picks another).
# Type at this terminal to operate the stand-in: input, error 1 ... error 0, poti N, status,
# verbose (shows the polled GN, GRC, OST too), quiet (see stubs/controller/Controller.vb).
set -e
repo=$(cd "$(dirname "$0")/.." && pwd)
port=${WELDAVO_PORT:-/dev/ttyUSB7}
end=/tmp/weldavo-controller-$$

dotnet build "$repo/WELDAVO/WELDAVO.vbproj" -nologo -v q
dotnet build "$repo/stubs/controller/Controller.vbproj" -nologo -v q
bash "$repo/stubs/line.sh" --build
[ "$1" = "--build" ] && exit 0

trap 'kill $controller $line 2>/dev/null; wait; rm -f "$port" "$end"' EXIT
bash "$repo/stubs/line.sh" "$port" "$end" &
line=$!
for i in $(seq 100); do
    [ -e "$port" ] && [ -e "$end" ] && break
    sleep 0.1
done

# <&0 keeps this terminal as the stand-in's input (a background job would get /dev/null).
mono "$repo/stubs/bin/Controller.exe" "$end" -q <&0 &
controller=$!

cd "$repo/WELDAVO/bin/Debug/net48"
MONO_IOMAP=all LD_PRELOAD="$repo/stubs/bin/ptyshim.so" mono WELDAVO.exe

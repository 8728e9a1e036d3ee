#!/bin/bash
# Stands in for the serial cable between WELDAVO and the motor controller: a pty pair made by
# socat. One end is linked to PORT (default /dev/ttyUSB7, named like a USB serial port so that
# SerialPort.GetPortNames and the program's port dialog list it); the other end is linked to
# END (default /tmp/weldavo-controller), where the controller stand-in (stubs/bin/Controller.exe)
# opens it. Needs root for the link in /dev.
#
# It first builds stubs/bin/ptyshim.so from stubs/ptyshim.c, which Mono must have preloaded
# (LD_PRELOAD) to open a pty as a serial port.
#
# Usage: stubs/line.sh [PORT [END]]   runs socat in the foreground until it is stopped
#                                     (SIGTERM or SIGINT; socat then removes both links)
#        stubs/line.sh --build        only builds the shim
set -e
here=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$here/bin"
if [ ! -e "$here/bin/ptyshim.so" ] || [ "$here/ptyshim.c" -nt "$here/bin/ptyshim.so" ]; then
    gcc -shared -fPIC -O2 -Wall -o "$here/bin/ptyshim.so" "$here/ptyshim.c" -ldl
fi
[ "$1" = "--build" ] && exit 0

port=${1:-/dev/ttyUSB7}
end=${2:-/tmp/weldavo-controller}
if [ -e "$port" ] && [ ! -L "$port" ]; then
    echo "line.sh: $port is a real device; choose another name" >&2
    exit 1
fi
rm -f "$port" "$end"
exec socat pty,rawer,link="$port" pty,rawer,link="$end"

#!/bin/sh
# Stand-in serial device for a machine without one: builds the modem-lines library
# (modemlines.c), starts a loopback line at /dev/ttyUSB0 unless one runs (socat makes a
# pseudo-terminal appear as that port and sends back every byte it receives), then runs the
# command given with the library preloaded.
set -e
here=$(cd "$(dirname "$0")" && pwd)
gcc -shared -fPIC -o "$here/modemlines.so" "$here/modemlines.c" -ldl
if ! pgrep -f 'socat pty.*link=/dev/ttyUSB0' > /dev/null; then
    rm -f /dev/ttyUSB0
    socat pty,raw,echo=0,link=/dev/ttyUSB0 PIPE > /dev/null 2>&1 &
    while [ ! -e /dev/ttyUSB0 ]; do sleep 0.1; done
fi
LD_PRELOAD="$here/modemlines.so" exec "$@"

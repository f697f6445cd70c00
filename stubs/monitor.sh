#!/usr/bin/env bash
# Stand-in for a BelnoDor radon monitor on its USB-to-serial cable (a device this machine lacks).
#   stubs/monitor.sh PORT REPORT      for example: stubs/monitor.sh 3 tests/data/RS500.txt
# Makes the serial port COM<PORT> in the current directory (a pty), prints the report file into it
# as the monitor prints its report, each line ending in a carriage return, and keeps the line open
# until stopped. While it runs, COM<PORT>.pnp names it as the adapter that the WMI stand-in lists.
set -eu
port="COM$1"
echo "Prolific USB-to-Serial Comm Port ($port)" > "$port.pnp"
socat -u "OPEN:$2,ignoreeof" "PTY,link=$port,raw,echo=0,cr" &
trap 'kill $! 2>/dev/null; rm -f "$port.pnp"' EXIT
trap 'exit 0' INT TERM
wait

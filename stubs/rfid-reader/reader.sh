#!/usr/bin/env bash
# Stand-in for the RFID reader (a device, not rebuilt). It offers the program a serial port: a
# pseudo-terminal made by socat and linked as $RFID_PORT (default /dev/ttyUSB0, a name that Mono's
# SerialPort.GetPortNames lists). A tapped tag's id reaches that port as plain text, which the
# program reads with ReadExisting.
#   reader.sh start    builds modemlines.so and starts the port in the background
#   reader.sh tap ID   sends ID as a tapped tag
#   reader.sh stop     takes the port away, as an unplugged reader
# The program runs with LD_PRELOAD set to stubs/run/modemlines.so (see modemlines.c).
set -e
here=$(cd "$(dirname "$0")" && pwd)
run="$(dirname "$here")/run"
port=${RFID_PORT:-/dev/ttyUSB0}
case "$1" in
  start)
    "$0" stop
    mkdir -p "$run"
    gcc -shared -fPIC -O2 -o "$run/modemlines.so" "$here/modemlines.c" -ldl
    [ -p "$run/tag" ] || mkfifo "$run/tag"
    setsid socat -u "OPEN:$run/tag,rdwr" "pty,link=$port,rawer" </dev/null >/dev/null 2>&1 &
    echo $! >"$run/reader.pid"
    for _ in $(seq 50); do [ -e "$port" ] && exit 0; sleep 0.1; done
    echo "the reader's port $port did not appear" >&2; exit 1 ;;
  tap)
    [ -e "$port" ] || { echo "the reader is not started: $0 start" >&2; exit 1; }
    printf '%s' "$2" >"$run/tag" ;;
  stop)
    if [ -f "$run/reader.pid" ]; then kill "$(cat "$run/reader.pid")" 2>/dev/null || true; rm -f "$run/reader.pid"; fi
    for _ in $(seq 20); do [ -e "$port" ] || break; sleep 0.1; done ;;
  *)
    echo "usage: $0 start | tap ID | stop" >&2; exit 2 ;;
esac

#!/usr/bin/env bash
# Starts the controller's stand-in (stubs/Controller) on a pseudo-terminal pair made by socat: one
# end linked as FOLDER/PORT, the program's serial port, the other as FOLDER/PORT.device for the
# stand-in. First builds, where missing or older than their source, stubs/bin/ptyserial.so (the
# LD_PRELOAD library the program needs to open a pty as a serial port) and the stand-in.
#   stubs/start-device.sh --build                  only build
#   stubs/start-device.sh FOLDER [--port COM1] [--protocol 0] [--address N] [--table FILE] [--commands FILE]
# The table defaults to FOLDER/DadrBCS.dat, the commands file to FOLDER/device-commands.txt. The
# stand-in prints "ready ..." once it listens; this script runs until stopped (TERM or INT), then
# ends socat and the stand-in. A FOLDER/PORT that exists already (another stand-in serves it) is left
# alone: the script ends at once. Run the program with LD_PRELOAD=<this folder>/bin/ptyserial.so.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
exe="$here/Controller/bin/Debug/net48/Controller.exe"
if [ ! "$here/bin/ptyserial.so" -nt "$here/ptyserial.c" ]; then
  mkdir -p "$here/bin" && gcc -shared -fPIC -o "$here/bin/ptyserial.so" "$here/ptyserial.c" -ldl
fi
if [ ! "$exe" -nt "$here/Controller/Controller.vb" ]; then
  dotnet build -nologo -v q "$here/Controller/Controller.vbproj" >&2
fi
[ "${1:-}" = "--build" ] && exit 0
dir="$(cd "$1" && pwd)"; shift
port=COM1
if [ "${1:-}" = "--port" ]; then port="$2"; shift 2; fi
if [ -e "$dir/$port" ]; then echo "$dir/$port is already served" >&2; exit 0; fi
socat pty,raw,echo=0,link="$dir/$port" pty,raw,echo=0,link="$dir/$port.device" &
socat_pid=$!
trap 'kill $socat_pid ${device_pid:-} 2>/dev/null; wait' EXIT
trap 'exit 0' TERM INT
for _ in $(seq 50); do [ -e "$dir/$port.device" ] && break; sleep 0.1; done
mono "$exe" "$dir/$port.device" --table "$dir/DadrBCS.dat" --commands "$dir/device-commands.txt" "$@" &
device_pid=$!
wait $device_pid

#!/usr/bin/env bash
# Starts TorreDor under Mono with the controller's stand-in answering on COM1 (stubs/start-device.sh);
# the stand-in stops when the program ends. Usage: ./start.sh [FILE.b2td]
# Stand-in options (--protocol N --address N --port COMn) go in DEVICE_ARGS. With no DISPLAY it runs
# under xvfb-run.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"
out="$root/TorreDor/src/bin/Debug/net48"
dotnet build -nologo -v q "$root/TorreDor/src/TorreDor.vbproj"
"$root/stubs/start-device.sh" "$out" ${DEVICE_ARGS:-} &
device=$!
trap 'kill $device 2>/dev/null; wait' EXIT
for _ in $(seq 100); do [ -e "$out/COM1.device" ] || [ -n "$(ls "$out"/COM*.device 2>/dev/null)" ] && break; sleep 0.1; done
sleep 1
[ $# -eq 0 ] || set -- "$(realpath -m -- "$1")"  # the program runs in its folder: the file's full path
cd "$out"
export LD_PRELOAD="$root/stubs/bin/ptyserial.so" MONO_IOMAP=all FONTCONFIG_FILE="$root/stubs/Mono/fonts.conf"
if [ -n "${DISPLAY:-}" ]; then mono TorreDor.exe "$@"; else xvfb-run -a mono TorreDor.exe "$@"; fi

#!/bin/bash
# Starts the patrol-wand stand-in: builds the simulator (wandsim.exe, VB) and the LD_PRELOAD shim
# (ptyshim.so, C) when needed, then lets socat make a pseudo-terminal linked as /dev/ttyUSB0 whose
# other end is the simulator. quadano's own SerialPort then talks to it (start quadano with the
# shim preloaded, as printed at the end).
#   start.sh [--v3|--old] [--version 668899|668898] [--device N] [--records FILE] [--counter N]
#            [--clock-offset SECONDS] [--state FILE]      start (stops a running one first)
#            [--late CMD]     answer V3 command CMD (hex, e.g. 06) 300 ms late
#   start.sh stop                                         stop it
#   start.sh build                                        only build; prints the shim's path
# Env: WAND_PORT (default /dev/ttyUSB0), WAND_BUILD (default /tmp/quadano-wand).
set -e
HERE="$(cd "$(dirname "$0")" && pwd)"
B="${WAND_BUILD:-/tmp/quadano-wand}"
PORT="${WAND_PORT:-/dev/ttyUSB0}"
mkdir -p "$B"

stop() {
    if [ -f "$B/socat.pid" ]; then
        kill "$(cat "$B/socat.pid")" 2>/dev/null || true
        rm -f "$B/socat.pid"
        for _ in $(seq 50); do [ -e "$PORT" ] || break; sleep 0.1; done
    fi
}
if [ "$1" = "stop" ]; then stop; exit 0; fi

if [ ! -f "$B/ptyshim.so" ] || [ "$HERE/ptyshim.c" -nt "$B/ptyshim.so" ]; then
    gcc -shared -fPIC -O2 -o "$B/ptyshim.so" "$HERE/ptyshim.c" -ldl
fi
if [ ! -f "$B/bin/wandsim.exe" ] || [ "$HERE/WandSim.vb" -nt "$B/bin/wandsim.exe" ]; then
    mkdir -p "$B/src"
    cp "$HERE/WandSim.vb" "$HERE/wandsim.vbproj" "$B/src/"
    dotnet build "$B/src/wandsim.vbproj" -nologo -v q -o "$B/bin" >"$B/build.log" 2>&1 || { cat "$B/build.log"; exit 1; }
fi
if [ "$1" = "build" ]; then echo "$B/ptyshim.so"; exit 0; fi

ARGS=()
while [ $# -gt 0 ]; do
    case "$1" in
        --records|--state) ARGS+=("$1" "$(realpath -m "$2")"); shift 2 ;;
        *) ARGS+=("$1"); shift ;;
    esac
done
[[ " ${ARGS[*]} " == *" --records "* ]] || ARGS+=(--records "$HERE/records.txt")

stop
{ printf '#!/bin/sh\nexec mono %q' "$B/bin/wandsim.exe"; printf ' %q' "${ARGS[@]}"; printf '\n'; } >"$B/run-sim.sh"
chmod +x "$B/run-sim.sh"
: >"$B/wand.log"
setsid socat PTY,link="$PORT",rawer EXEC:"$B/run-sim.sh" 2>>"$B/wand.log" </dev/null &
echo $! >"$B/socat.pid"
for _ in $(seq 100); do
    [ -e "$PORT" ] && grep -q "ready" "$B/wand.log" && break
    sleep 0.1
done
if ! grep -q "ready" "$B/wand.log"; then cat "$B/wand.log"; stop; exit 1; fi
grep ready "$B/wand.log"
echo "wand simulator on $PORT (log $B/wand.log; stop: $0 stop)"
echo "start quadano with: LD_PRELOAD=$B/ptyshim.so MONO_IOMAP=all mono src/bin/Debug/net48/quadano.exe"

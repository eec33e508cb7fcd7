#!/bin/bash
# Meter stand-in set-up (not part of the program): builds the stand-in and the pty ioctl shim,
# makes a socat pty pair with links under /dev and starts the stand-in on the meter's end.
#   start-meter.sh [SEED] [ADDRESS] [PROGRAM_LINK] [METER_LINK]
#   defaults: single.seed 247 /dev/ttyUSB0 /dev/ttyUSB1 (dual.seed is the dual-channel model)
# The program then picks PROGRAM_LINK, and must run with LD_PRELOAD set to the shim printed below
# (Mono cannot open a pty without it). Stop the stand-in with kill on its pid (the pair stays);
# stop socat the same way to remove the pair.
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
seed="${1:-single.seed}"
addr="${2:-247}"
prog="${3:-/dev/ttyUSB0}"
meter="${4:-/dev/ttyUSB1}"
out="$here/bin/Release/net48"
[ -f "$seed" ] && seed="$(realpath "$seed")" || seed="$out/$seed"

dotnet build "$here/MeterStandIn.vbproj" -c Release -nologo -v q > /dev/null
socat pty,raw,echo=0,link="$prog" pty,raw,echo=0,link="$meter" &
socat_pid=$!
for i in $(seq 50); do [ -e "$prog" ] && [ -e "$meter" ] && break; sleep 0.1; done
LD_PRELOAD="$out/libptyshim.so" nohup mono "$out/MeterStandIn.exe" "$meter" "$addr" "$seed" > /tmp/meter-standin.log 2>&1 &
echo "socat pid $socat_pid ($prog <-> $meter), stand-in pid $! (log /tmp/meter-standin.log)"
echo "LD_PRELOAD=$out/libptyshim.so"

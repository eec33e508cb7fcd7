#!/bin/bash
# Builds and starts the program with its stand-ins: the meter stand-in on a socat pty pair
# (the program's end is /dev/ttyUSB0, meter address 247; pick it under Connection) and the PDF
# printer (CUPS with cups-pdf; printouts land in ~/PDF). Runs under Xvfb when there is no display.
#   bash start.sh [SEED]     SEED: stubs/MeterStandIn/single.seed (default) or dual.seed
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/MeterViewPro.vbproj -nologo -v q
bash stubs/pdf-printer.sh
bash stubs/MeterStandIn/start-meter.sh "${1:-single.seed}" > /tmp/start-meter.txt
shim=$(sed -n 's/^LD_PRELOAD=//p' /tmp/start-meter.txt)
cd src/bin/Debug/net48
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then env LD_PRELOAD="$shim" mono MeterViewPro.exe
else xvfb-run -a -s "-screen 0 1280x1024x24" env LD_PRELOAD="$shim" mono MeterViewPro.exe; fi

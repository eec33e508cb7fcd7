#!/bin/bash
# Runs the test suite (built with: dotnet build tests/Tests.vbproj -c <config>) under Mono and Xvfb.
set -uo pipefail
config="${1:-Debug}"
cd "$(dirname "$0")/bin/$config/net48"
export MONO_IOMAP=all
# Mono opens the tests' pty pair (tests/SerialTests.vb) only with this ioctl shim.
shim="$PWD/libptyshim.so"
# Xvfb now and then comes up without taking connections (seen here); such a run is made again.
for try in 1 2 3; do
  xvfb-run -a -e xvfb-errors.txt -s "-screen 0 1280x1024x24" env LD_PRELOAD="$shim" mono xunit.console.exe Tests.dll -parallel none -xml results.xml | tee output.txt
  rc=${PIPESTATUS[0]}
  grep -q "Could not open display" output.txt || break
  cat xvfb-errors.txt
done
total=$(grep -o 'total="[0-9]*"' results.xml | head -1 | grep -o '[0-9]*')
failed=$(grep -o 'failed="[0-9]*"' results.xml | head -1 | grep -o '[0-9]*')
echo "$((${total:-0} - ${failed:-0})) passed, ${failed:-0} failed"
exit $rc

#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the xunit tests under Mono in a
# virtual X display. Needs: the .NET SDK, mono, Xvfb and the PostgreSQL role/database of the README.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/MT0520K.Tests.vbproj -nologo -v q
# Xvfb picks a free display and writes its number once it is ready.
Xvfb -displayfd 3 -screen 0 1280x1024x24 3>/tmp/mt0520k-display >/tmp/mt0520k-xvfb.log 2>&1 &
xvfb=$!
trap 'kill $xvfb' EXIT
for i in $(seq 50); do [ -s /tmp/mt0520k-display ] && break; sleep 0.2; done
export DISPLAY=:$(cat /tmp/mt0520k-display)
set +e
MONO_IOMAP=all mono tests/bin/xunit.console.exe tests/bin/MT0520K.Tests.dll \
  -appdomains denied -noshadow -parallel none | tee /tmp/mt0520k-tests.log
rc=${PIPESTATUS[0]}
# A plain closing line: N passed, N failed.
awk -F'[:,]' '/Total:/ {print $2-$4-$6-$8 " passed, " $4+$6 " failed, " $8+0 " skipped"}' /tmp/mt0520k-tests.log | tail -1
exit $rc

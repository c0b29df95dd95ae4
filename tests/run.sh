#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the xunit tests under Mono in a
# virtual X display. Needs: the .NET SDK, mono, Xvfb and the PostgreSQL role/database of the README.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/MT0520K.Tests.vbproj -nologo -v q
Xvfb :91 -screen 0 1280x1024x24 >/dev/null 2>&1 &
xvfb=$!
trap 'kill $xvfb' EXIT
sleep 1
set +e
DISPLAY=:91 MONO_IOMAP=all mono tests/bin/xunit.console.exe tests/bin/MT0520K.Tests.dll \
  -appdomains denied -noshadow -parallel none | tee /tmp/mt0520k-tests.log
rc=${PIPESTATUS[0]}
# A plain closing line: N passed, N failed.
awk -F'[:,]' '/Total:/ {print $4-$6-$8 " passed, " $6+$8 " failed, " $10 " skipped"}' /tmp/mt0520k-tests.log | tr -s ' ' | sed 's/^ //' | tail -1
exit $rc

#!/usr/bin/env bash
# Builds the program and its tests, runs them under Xvfb and prints "N passed, N failed".
set -eo pipefail
cd "$(dirname "$0")/.."
gcc -shared -fPIC -O2 -o stubs/libftd2xx.so stubs/ftd2xx.c
dotnet build tests/XR25PC1335.Tests.vbproj -nologo -v q
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
set +e
rm -f tests/bin/ftd2xx.log
export LD_LIBRARY_PATH="$PWD/stubs${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}" FTD2XX_VEHICLE="$PWD/tests/vehicle.txt" FTD2XX_LOG="$PWD/tests/bin/ftd2xx.log"
xvfb-run -a -s "-screen 0 1400x950x24" mono "$runner" tests/bin/Debug/net48/XR25PC1335.Tests.dll -nologo -noshadow | tee tests/bin/xunit.log
rc=$?
set -e
line=$(grep -E 'Total: [0-9]+' tests/bin/xunit.log | tail -1)
total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
exit $rc

#!/bin/bash
# Builds everything, then runs every test project under Mono (and Xvfb, for the window tests),
# each with the xunit console runner laid beside it, as a program that uses the libraries runs.
# Its last line is "N passed, N failed".
cd "$(dirname "$0")"
dotnet build BackEnd.sln -v q -nologo || { echo "0 passed, 1 failed"; exit 1; }
runner=$(dirname "$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)")
status=0
: > build/test.log
for dir in build/*.Tests; do
  cp "$runner"/* "$dir"/
  xvfb-run -a mono "$dir/xunit.console.exe" "$dir/$(basename "$dir").dll" -noshadow | tee -a build/test.log
  [ "${PIPESTATUS[0]}" -eq 0 ] || status=1
done
awk -F'[:,]' '/Total: [0-9]+, Errors/ { t += $2; e += $4; f += $6; s += $8 }
  END { printf "%d passed, %d failed\n", t - f - s, f + e }' build/test.log
exit $status

#!/bin/bash
# Builds everything, then runs every test project under Mono (and Xvfb, for the window tests).
# Its last line is "N passed, N failed".
cd "$(dirname "$0")"
dotnet build BackEnd.sln -v q -nologo || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
export MONO_IOMAP=all
xvfb-run -a mono "$runner" build/*.Tests/*.Tests.dll -noshadow -parallel none | tee build/test.log
status=${PIPESTATUS[0]}
awk -F'[:,]' '/Total: [0-9]+, Errors/ { t += $2; e += $4; f += $6; s += $8 }
  END { printf "%d passed, %d failed\n", t - f - s, f + e }' build/test.log
exit $status

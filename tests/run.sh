#!/bin/sh
# Builds the program and its tests, then runs the tests under a virtual X display.
cd "$(dirname "$0")" || exit 1
dotnet build FastSolitaire.Tests.vbproj || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
xvfb-run -a -s "-screen 0 1600x1200x24" timeout 1800 mono "$runner" bin/Debug/net48/FastSolitaire.Tests.dll -parallel none -noshadow > test.log 2>&1
status=$?
cat test.log
# A run that ends before its summary (the program's End ends the process with 0) has failed.
grep -q "Total:" test.log || status=1
# The summary again as "N passed, N failed".
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/echo "tests: $((\1 - \2 - \3 - \4)) passed, $((\2 + \3)) failed"/p' test.log | sh
exit $status

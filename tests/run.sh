#!/usr/bin/env bash
# Builds the editor and its tests, runs them under Mono and Xvfb from the test output folder
# (where Textur.bmp and textur.txt lie), and prints one line "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/SimpleMapED.Tests.vbproj -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: *//')
cp "$packages"/xunit.runner.console/2.9.3/tools/net48/* tests/bin/Debug/net48/
cd tests/bin/Debug/net48
MONO_IOMAP=all timeout 900 xvfb-run -a mono xunit.console.exe SimpleMapED.Tests.dll -noappdomain -parallel none | tee test-output.txt
rc=${PIPESTATUS[0]}
summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' test-output.txt | tail -1)
read -r total errors failed skipped <<< "$(echo "$summary" | tr -dc '0-9 ' | tr -s ' ')"
echo "$((${total:-0} - ${errors:-0} - ${failed:-0} - ${skipped:-0})) passed, $((${errors:-0} + ${failed:-0})) failed"
[ -n "$summary" ] || rc=1
exit $rc

#!/usr/bin/env bash
# Builds the solution and the native stand-ins, then runs every test under Mono and Xvfb.
# Ends with one plain line: "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
dotnet build App.sln -nologo -v q || exit 1
bash stubs/native/build.sh || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" bin/CSharpTests.dll bin/VbTests.dll -parallel none -noshadow -appdomains denied | tee /tmp/xunit.out
status=${PIPESTATUS[0]}
read -r total failed errors < <(grep -E 'Total: +[0-9]+' /tmp/xunit.out | sed -E 's/.*Total: +([0-9]+), Errors: +([0-9]+), Failed: +([0-9]+).*/\1 \3 \2/' | awk '{t+=$1; f+=$2; e+=$3} END {print t+0, f+0, e+0}')
echo "$(( ${total:-0} - ${failed:-0} )) passed, $(( ${failed:-0} + ${errors:-0} )) failed"
[ "$status" = 0 ] && [ "${total:-0}" -gt 0 ]

#!/usr/bin/env bash
# Builds the program, the engine stand-in and the tests, then runs the tests under Mono on a
# virtual display. Prints "N passed, N failed" last; exits non-zero when a test fails.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Coancestry.Tests.vbproj -nologo -v q || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
mkdir -p tests/results
rm -f tests/results/results.xml
MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Debug/Coancestry.Tests.dll -parallel none -noshadow -noappdomain -xml tests/results/results.xml
rc=$?
[ -f tests/results/results.xml ] || { echo "0 passed, 1 failed (the test run did not finish)"; exit 1; }
total=$(grep -o 'total="[0-9]*"' tests/results/results.xml | head -1 | grep -o '[0-9]*')
failed=$(grep -o 'failed="[0-9]*"' tests/results/results.xml | head -1 | grep -o '[0-9]*')
skipped=$(grep -o 'skipped="[0-9]*"' tests/results/results.xml | head -1 | grep -o '[0-9]*')
echo "$((total - failed - skipped)) passed, $failed failed, $skipped skipped"
exit $rc

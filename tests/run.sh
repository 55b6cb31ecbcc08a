#!/usr/bin/env bash
# Builds everything (both programs, their stand-ins and the tests) and runs the tests under Mono
# and Xvfb. Ends with the line "N passed, N failed".
set -u
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top" || exit 2
dotnet build ArboretumDB.sln -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
# a copy of the runner whose config keeps Mono's finalizer errors (see 001_ArboretumDB/src/App.config) from
# ending the test process
runner=$(mktemp -d)/xunit.console.exe
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/* "$(dirname "$runner")"/
sed -i 's|<runtime>|<runtime><legacyUnhandledExceptionPolicy enabled="1" />|' "$runner.config"
export MONO_IOMAP=all
# a home of its own, so the tests' registry settings and documents stay out of the user's
export HOME=$(mktemp -d)
export MONO_EVENTLOG_TYPE=local:$HOME/eventlog
out=$(mktemp)
timeout 3600 xvfb-run -a mono "$runner" tests/ArboretumDB.Tests/bin/Debug/net48/ArboretumDB.Tests.dll -parallel none -noshadow 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
total=$(grep -oE "Total: [0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
failed=$(grep -oE "Failed: [0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
errors=$(grep -oE "Errors: [0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
skipped=$(grep -oE "Skipped: [0-9]+" "$out" | tail -1 | grep -oE "[0-9]+")
total=${total:-0}; failed=$(( ${failed:-0} + ${errors:-0} )); skipped=${skipped:-0}
if [ "$total" -eq 0 ] && [ "$rc" -ne 0 ]; then failed=1; fi
passed=$(( total - failed - skipped )); [ "$passed" -ge 0 ] || passed=0
echo "$passed passed, ${failed} failed"
[ "$rc" -eq 0 ] && [ "$failed" -eq 0 ]

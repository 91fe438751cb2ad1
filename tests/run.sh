#!/usr/bin/env bash
# Builds the program, its tests and the example, then runs every test with Mono under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj -nologo -v q
dotnet build examples/Example.vbproj -nologo -v q
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
export MONO_IOMAP=all
log=$(mktemp)
rc=0
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/Tests.dll -parallel none -noshadow 2>&1 | tee "$log" || rc=$?
total=$(grep -oP 'Total: \K[0-9]+' "$log" | tail -1)
failed=$(grep -oP 'Failed: \K[0-9]+' "$log" | tail -1)
errors=$(grep -oP 'Errors: \K[0-9]+' "$log" | tail -1)
total=${total:-0}; failed=${failed:-0}; errors=${errors:-0}
echo "$((total - failed)) passed, $((failed + errors)) failed"
[ "$total" -gt 0 ] || rc=1
exit $rc

#!/usr/bin/env bash
# Builds the solution, starts what the tests need (PostgreSQL and the SQL Server stand-in, when present)
# and runs the xUnit tests under Mono (inside Xvfb when there is no display).
# Ends with the line "N passed, N failed"; exits non-zero when a step or a test fails.
set -euo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build TorritixJournal.sln -nologo -v q -clp:ErrorsOnly
if ! grep -q 'TorritixTests.vbproj' TorritixJournal.sln; then echo "no test project in the solution yet"; echo "0 passed, 0 failed"; exit 0; fi
if [ -f stubs/start-services.sh ]; then bash stubs/start-services.sh; bash stubs/set-connection.sh; fi
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
out=$(mktemp)
display=()
if [ -z "${DISPLAY:-}" ]; then display=(xvfb-run -a -s "-screen 0 1600x1000x24"); fi
set +e
timeout "${TORRITIX_TEST_TIMEOUT:-1800}" "${display[@]}" mono "$runner" tests/TorritixTests/bin/Debug/net48/TorritixTests.dll -noappdomain -parallel none "$@" 2>&1 | tee "$out"
code=${PIPESTATUS[0]}
set -e
line=$(grep -E 'Total: [0-9]+' "$out" | tail -1 || true)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line"); skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
rm -f "$out"
if [ -z "$line" ]; then echo "0 passed, 1 failed"; exit 1; fi
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
[ "$code" -eq 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ]

#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb.
# The last line is "N passed, N failed"; the exit code is non-zero when a test failed or none ran.
set -u
cd "$(dirname "$0")/.."
dotnet build tests/BRANENEX.Tests.vbproj -nologo -v q || exit 1
# The serial tests talk to the stand-in board on /dev/ttyUSB0, serving screens 1 and 2.
[ -f /tmp/ledboard.pid ] && kill "$(cat /tmp/ledboard.pid)" 2>/dev/null
rm -f /tmp/ledboard-tests.log
bash stubs/ledboard.sh --width 64 --height 16 --addresses 1,2 --log /tmp/ledboard-tests.log || exit 1
cd tests/bin
export MONO_IOMAP=all
xvfb-run -a mono xunit.console.exe BRANENEX.Tests.dll -noshadow -noappdomain 2>&1 | tee /tmp/branenex-tests.log | grep -v "^\s*at \|ThreadAbortException\|^SendMessage"
kill "$(cat /tmp/ledboard.pid)" 2>/dev/null
line=$(grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*" /tmp/branenex-tests.log | tail -1)
read -r total errors failed skipped <<<"$(echo "$line" | tr -dc '0-9 ,' | tr ',' ' ')"
total=${total:-0}; errors=${errors:-0}; failed=${failed:-0}; skipped=${skipped:-0}
echo "$((total - errors - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
[ "$total" -gt 0 ] && [ $((failed + errors)) -eq 0 ]

#!/usr/bin/env bash
# Builds the program and its tests and runs them under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/WELDAVO.Tests.vbproj -nologo -v q
# The controller stand-in, and the shim that lets Mono open its pty as a serial port.
bash stubs/start.sh --build
out=$(mktemp)
set +e
# A home of its own, so that the settings the tests save start from none.
home=$(mktemp -d)
MONO_IOMAP=all HOME=$home xvfb-run -a env LD_PRELOAD="$PWD/stubs/bin/ptyshim.so" mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
    tests/bin/Debug/net48/WELDAVO.Tests.dll -noshadow -parallel none ${TESTS_FILTER:-} 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
set -e
# The summary line as "N passed, N failed".
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$out" |
    awk '{print $1-$2-$3-$4 " passed, " $2+$3 " failed"}'
rm -rf "$out" "$home"
exit $rc

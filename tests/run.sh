#!/usr/bin/env bash
# Installs what the build and the tests need, builds, runs the xunit tests and the start check.
set -uo pipefail
cd "$(dirname "$0")/.."
packages="mono-devel libmono-system-windows-forms4.0-cil xvfb xauth"
dpkg -s $packages >/dev/null 2>&1 || { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $packages; } || exit 1
dotnet build tests/DvbViewerSignalMonitor.Tests || exit 1
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb-run -a mono "$runner" tests/DvbViewerSignalMonitor.Tests/bin/Debug/net48/DvbViewerSignalMonitor.Tests.dll -parallel none -noshadow | tee /tmp/xunit.$$.log
summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' /tmp/xunit.$$.log | tr -dc '0-9 ')
rm -f /tmp/xunit.$$.log
set -- ${summary:-0 1 0 0}
passed=$(($1 - $2 - $3 - $4)); failed=$(($2 + $3))
# Start check: the program, started as the README says, is still running after 6 seconds.
xvfb-run -a timeout 6 mono src/bin/Debug/net48/DvbViewerSignalMonitor.exe
if [ $? -eq 124 ]; then passed=$((passed + 1)); echo "start: still running after 6 s [PASS]"
else failed=$((failed + 1)); echo "start: the program ended within 6 s [FAIL]"; fi
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]

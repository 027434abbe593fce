#!/usr/bin/env bash
# Builds both programs and their tests, then runs every test inside one Xvfb display.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/App.Tests/App.Tests.vbproj
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
log=$(mktemp)
# -noreset: Xvfb must not reset when a program that a test started closes the last connection.
status=0
xvfb-run -a -s "-noreset -screen 0 1024x768x24" mono "$runner" tests/App.Tests/bin/Debug/net48/App.Tests.dll -parallel none 2>&1 | tee "$log" || status=$?
awk '/Total:/ { gsub(",", ""); total += $3; failed += $7 + $5 } END { print "tests: " total - failed " passed, " failed " failed" }' "$log"
exit $status

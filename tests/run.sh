#!/usr/bin/env bash
# Builds both programs and their tests, then runs every test inside one Xvfb display against the game-server stand-in.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/App.Tests/App.Tests.vbproj
export MONO_IOMAP=all
# The runner goes beside the tests: the printing code finds its templates beside the program that runs.
bin=tests/App.Tests/bin/Debug/net48
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* "$bin"/
# A draw every 4 seconds (tests/App.Tests/Bookings.vb counts on it).
python3 stubs/gameserver/server.py --port 8765 --interval 4 &
server=$!
trap 'kill $server' EXIT
export http_proxy=http://127.0.0.1:8765
log=$(mktemp)
status=0
# -noreset: Xvfb must not reset when a program that a test started closes the last connection.
xvfb-run -a -s "-noreset -screen 0 1024x768x24" mono "$bin/xunit.console.exe" "$bin/App.Tests.dll" -parallel none 2>&1 | tee "$log" || status=$?
awk '/Total:/ { gsub(",", ""); total += $3; failed += $7 + $5 } END { print "tests: " total - failed " passed, " failed " failed" }' "$log"
exit $status

#!/usr/bin/env bash
# Builds both programs and their tests, then runs every test inside one Xvfb display against the game-server stand-in.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/App.Tests/App.Tests.vbproj
dotnet build tests/JackPot.Tests/JackPot.Tests.csproj
export MONO_IOMAP=all
# Each runner goes beside its tests: the printing code finds its templates beside the program that runs.
for bin in tests/App.Tests/bin/Debug/net48 tests/JackPot.Tests/bin/Debug/net48; do
    cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* "$bin"/
done
# A draw every 4 seconds (the tests' Bookings count on it), and a day of more than 150 results.
python3 stubs/gameserver/server.py --port 8765 --interval 4 --history 160 &
server=$!
trap 'kill $server' EXIT
# The clients speak https: Mono trusts the certificate that the stand-in makes on its first start once it is in
# Mono's user trust folder, named by its subject hash.
until [ -f stubs/gameserver/tls/cert.pem ]; do kill -0 $server; sleep 0.2; done
trust=${XDG_CONFIG_HOME:-$HOME/.config}/.mono/new-certs/Trust
mkdir -p "$trust"
cp stubs/gameserver/tls/cert.pem "$trust/$(openssl x509 -noout -subject_hash -in stubs/gameserver/tls/cert.pem).0"
export http_proxy=http://127.0.0.1:8765
log=$(mktemp)
status=0
# -noreset: Xvfb must not reset when a program that a test started closes the last connection.
xvfb-run -a -s "-noreset -screen 0 1024x768x24" bash -c '
    status=0
    for tests in tests/App.Tests/bin/Debug/net48/App.Tests.dll tests/JackPot.Tests/bin/Debug/net48/JackPot.Tests.dll; do
        mono "$(dirname "$tests")/xunit.console.exe" "$tests" -parallel none || status=1
    done
    exit $status' 2>&1 | tee "$log" || status=$?
awk '/Total:/ { gsub(",", ""); total += $3; failed += $7 + $5 } END { print "tests: " total - failed " passed, " failed " failed" }' "$log"
exit $status

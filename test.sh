#!/bin/bash
# Builds the page and the tests, serves the page on port 8090 (run.sh) and runs every test:
# the data layer's rules directly, the page's jobs over HTTP.
set -e
cd "$(dirname "$0")"
dotnet build tests/App.Tests.vbproj -nologo -v q
PORT=8090 setsid ./run.sh > tests/bin/server.log 2>&1 &
SERVER=$!
trap 'kill -- -$SERVER 2>/dev/null || true' EXIT
for i in $(seq 1 120); do
    curl -sf -o /dev/null http://127.0.0.1:8090/Casualty/CANewRegistration.aspx && break
    sleep 1
done
PACKAGES=$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')
mono "$PACKAGES/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/App.Tests.dll -parallel none

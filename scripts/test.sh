#!/usr/bin/env bash
# Builds the site and the tests, starts the database and the site, runs the tests under Mono,
# stops what it started and exits with the test runner's code.
set -uo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
dotnet build tests/Tests.vbproj -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
bash scripts/start.sh || { bash scripts/stop.sh; exit 1; }
SITE_URL=http://127.0.0.1:${SITE_PORT:-8080} DB_CONNECTION="Host=127.0.0.1;Port=5432;Database=${DB_NAME:-dischargebilling};Username=app;Password=app" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Tests.dll -parallel none
rc=$?
bash scripts/stop.sh
exit $rc

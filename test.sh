#!/usr/bin/env bash
# Installs what is missing, starts PostgreSQL, builds, and runs the tests under Mono in Xvfb on a
# fresh database (cynetra_test), which the SQL Server stand-in fills from src/Database/cynetra.sql.
set -euo pipefail
cd "$(dirname "$0")"
. ./setup.sh
dotnet build tests/cynetra.Tests.vbproj -nologo -v q
# CYNETRA_TEST_DB names another test database, so that two checkouts can test at once.
db=${CYNETRA_TEST_DB:-cynetra_test}
sed -i "s/Database=[A-Za-z_0-9]*;/Database=$db;/" tests/bin/Debug/net48/cynetra.Tests.dll.config
su postgres -c "psql -qAt -c 'DROP DATABASE IF EXISTS $db' -c 'CREATE DATABASE $db OWNER cynetra'"
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe | head -n 1)
xvfb-run -a mono "$runner" tests/bin/Debug/net48/cynetra.Tests.dll -parallel none -noshadow "$@"

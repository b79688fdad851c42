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
# The SMS gateway stand-in (stubs/SmsGateway) on a random port, put into the tests' config; it writes
# what Send_sms sends to sms.txt beside the tests, and stops when this script ends.
dotnet build stubs/SmsGateway/SmsGateway.vbproj -nologo -v q
sed -i "s#//127.0.0.1:[0-9]*/#//127.0.0.1:$((20000 + RANDOM % 20000))/#" tests/bin/Debug/net48/cynetra.Tests.dll.config
rm -f tests/bin/Debug/net48/sms.txt
mono stubs/SmsGateway/bin/Debug/net48/SmsGateway.exe tests/bin/Debug/net48/cynetra.Tests.dll.config tests/bin/Debug/net48/sms.txt & sms=$!
trap "kill $sms 2>/dev/null || true" EXIT
for i in $(seq 50); do [ -e tests/bin/Debug/net48/sms.txt ] && break; sleep 0.2; done
runner=$(find ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48 -name xunit.console.exe | head -n 1)
xvfb-run -a mono "$runner" tests/bin/Debug/net48/cynetra.Tests.dll -parallel none -noshadow "$@"

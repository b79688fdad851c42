#!/usr/bin/env bash
# Installs what is missing, starts PostgreSQL, builds and starts the program against the local
# SQL Server stand-in (database cynetra, made and filled on first start). Log in as ADMIN, password
# ADMIN. Without a display it runs in Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
. ./setup.sh
dotnet build src/cynetra.vbproj -nologo -v q
su postgres -c "psql -qAt -c \"SELECT 1 FROM pg_database WHERE datname = 'cynetra'\"" | grep -q 1 \
  || su postgres -c "psql -qAt -c 'CREATE DATABASE cynetra OWNER cynetra'"
# The SMS gateway stand-in (stubs/SmsGateway) at the address of the SmsGateway setting; it writes
# the messages the program sends to stubs/SmsGateway/bin/sms.txt and stops with the program.
dotnet build stubs/SmsGateway/SmsGateway.vbproj -nologo -v q
mono stubs/SmsGateway/bin/Debug/net48/SmsGateway.exe src/bin/Debug/net48/cynetra.exe.config stubs/SmsGateway/bin/sms.txt & sms=$!
trap "kill $sms 2>/dev/null || true" EXIT
if [ -n "${DISPLAY:-}" ]; then mono src/bin/Debug/net48/cynetra.exe; else xvfb-run -a mono src/bin/Debug/net48/cynetra.exe; fi

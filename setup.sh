#!/usr/bin/env bash
# Sourced by test.sh and start.sh: installs what is missing (Mono, Xvfb, PostgreSQL), starts the
# local PostgreSQL and makes the role the program's connection string uses.
set -euo pipefail
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v pg_ctlcluster >/dev/null || need+=(postgresql)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y "${need[@]}"
fi
cluster=$(pg_lsclusters -h | head -n 1 | awk '{print $1" "$2}')
pg_ctlcluster $cluster start 2>/dev/null || true
until su postgres -c "psql -qAtc 'select 1'" >/dev/null 2>&1; do sleep 1; done
su postgres -c "psql -qAt" <<'SQL'
DO $$BEGIN IF NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'cynetra') THEN CREATE ROLE cynetra LOGIN PASSWORD 'cynetra'; END IF; END$$;
SQL
# The program's culture: dates as MM/dd/yyyy, '.' as the decimal point.
export LANG=C.UTF-8 LC_ALL=C.UTF-8
# The program's paths use backslashes.
export MONO_IOMAP=all

#!/usr/bin/env bash
# Sourced by test.sh and start.sh: installs what is missing (Mono, Xvfb, PostgreSQL, CUPS), starts the
# local PostgreSQL and makes the role the program's connection string uses, and starts the stand-in
# printer.
set -euo pipefail
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v pg_ctlcluster >/dev/null || need+=(postgresql)
[ -x /usr/lib/cups/backend/cups-pdf ] || need+=(cups printer-driver-cups-pdf)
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
# The stand-in printer: CUPS's PDF printer PDF (cups-pdf), the default printer, which writes each
# job as a PDF file into ~/PDF. Mono's printing needs a printer.
[ "$(lpstat -r 2>/dev/null)" = "scheduler is running" ] || cupsd
until [ "$(lpstat -r 2>/dev/null)" = "scheduler is running" ]; do sleep 1; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null
lpadmin -d PDF
# The program's culture: dates as MM/dd/yyyy, '.' as the decimal point.
export LANG=C.UTF-8 LC_ALL=C.UTF-8
# The program's paths use backslashes.
export MONO_IOMAP=all

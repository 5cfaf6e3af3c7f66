#!/usr/bin/env bash
# Starts what the programs and tests need when it is not running: PostgreSQL (Debian's cluster),
# the velrero database (db/velrero.sql, applied through the SQL Server stand-in's translation)
# the SQL Server stand-in on 127.0.0.1:1433 (stubs/sqlserver, built by build.sh) and an SMTP sink
# on 127.0.0.1:25 (Python's smtpd DebuggingServer, which prints each mail to dist/logs/smtp.log).
# Settings (environment): LOGS (dist/logs), PG_CONNECTION (the stand-in's database, see
# stubs/sqlserver). With --postgres it starts PostgreSQL alone.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
logs=${LOGS:-$top/dist/logs}
mkdir -p "$logs"

listening() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

if ! pg_isready -q -h /var/run/postgresql; then
  cluster=$(pg_lsclusters -h | awk 'NR == 1 { print $1 " " $2 }')
  pg_ctlcluster $cluster start
  for _ in $(seq 30); do pg_isready -q -h /var/run/postgresql && break; sleep 1; done
fi
user=$(id -un)
if [ "$user" != postgres ] && ! su postgres -c "psql -tAc \"select 1 from pg_roles where rolname = '$user'\"" | grep -q 1; then
  su postgres -c "createuser -s $user"
fi
[ "${1:-}" = --postgres ] && exit 0
dotnet "$top/dist/stubs/sqlserver/sqlserver.dll" --setup "$top/db/velrero.sql"

if ! listening "${TDS_PORT:-1433}"; then
  nohup dotnet "$top/dist/stubs/sqlserver/sqlserver.dll" >> "$logs/sqlserver.log" 2>&1 &
  for _ in $(seq 30); do listening "${TDS_PORT:-1433}" && break; sleep 0.5; done
fi

if ! listening 25; then
  nohup /usr/bin/python3 -u -m smtpd -n -c DebuggingServer 127.0.0.1:25 >> "$logs/smtp.log" 2>&1 &
  for _ in $(seq 20); do listening 25 && break; sleep 0.5; done
fi

#!/usr/bin/env bash
# Starts the local PostgreSQL, makes the role and database MT2451 connects with (INI\初期設定.xml),
# and loads the schema and the rows the program needs; with "sample", also stubs/sample.sql.
set -e
here=$(cd "$(dirname "$0")" && pwd)
if ! su postgres -c "pg_isready -q"; then
  # A server ended with the last session leaves its socket lock behind; when the PID it names is no
  # longer a postgres (gone, a zombie, or another process's), the lock is stale and would stop the start.
  for lock in /var/run/postgresql/.s.PGSQL.*.lock; do
    [ -e "$lock" ] || continue
    grep -qs postgres "/proc/$(head -1 "$lock")/cmdline" || rm -f "$lock" "${lock%.lock}"
  done
  pg_ctlcluster 15 main start
fi
for i in $(seq 60); do su postgres -c "pg_isready -q" && break; sleep 1; done
su postgres -c "pg_isready -q" || { echo "PostgreSQL did not start" >&2; exit 1; }
su postgres -c "psql -qtAc \"SELECT 1 FROM pg_roles WHERE rolname = 'mt2451'\"" | grep -q 1 ||
  su postgres -c "psql -qc \"CREATE ROLE mt2451 LOGIN PASSWORD 'mt2451'\""
su postgres -c "psql -qtAc \"SELECT 1 FROM pg_database WHERE datname = 'mt2451'\"" | grep -q 1 ||
  su postgres -c "createdb -O mt2451 -E UTF8 -T template0 mt2451"
export PGPASSWORD=mt2451
psql -q -h localhost -U mt2451 -d mt2451 -v ON_ERROR_STOP=1 -f "$here/schema.sql" -f "$here/data.sql"
if [ "$1" = sample ]; then psql -q -h localhost -U mt2451 -d mt2451 -v ON_ERROR_STOP=1 -f "$here/../stubs/sample.sql"; fi

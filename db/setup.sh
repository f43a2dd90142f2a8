#!/usr/bin/env bash
# Starts the local PostgreSQL, makes the role and database MT2451 connects with (INI\初期設定.xml),
# and loads the schema and the rows the program needs; with "sample", also stubs/sample.sql.
set -e
here=$(cd "$(dirname "$0")" && pwd)
pg_ctlcluster 15 main start 2>/dev/null || true
until su postgres -c "pg_isready -q"; do sleep 1; done
su postgres -c "psql -qtAc \"SELECT 1 FROM pg_roles WHERE rolname = 'mt2451'\"" | grep -q 1 ||
  su postgres -c "psql -qc \"CREATE ROLE mt2451 LOGIN PASSWORD 'mt2451'\""
su postgres -c "psql -qtAc \"SELECT 1 FROM pg_database WHERE datname = 'mt2451'\"" | grep -q 1 ||
  su postgres -c "createdb -O mt2451 -E UTF8 -T template0 mt2451"
export PGPASSWORD=mt2451
psql -q -h localhost -U mt2451 -d mt2451 -v ON_ERROR_STOP=1 -f "$here/schema.sql" -f "$here/data.sql"
if [ "$1" = sample ]; then psql -q -h localhost -U mt2451 -d mt2451 -v ON_ERROR_STOP=1 -f "$here/../stubs/sample.sql"; fi

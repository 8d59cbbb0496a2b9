#!/usr/bin/env bash
# Database stand-in for the original Oracle server: starts a PostgreSQL 15 cluster on
# 127.0.0.1:5433 (the settings' Xmlオラクル points there), and on first start creates the
# mt2332 database from src/SQL/MT2332_schema.sql and stubs/db/sample.sql.
# Usage: stubs/db/start-db.sh            (start, loading the schema once)
#        stubs/db/start-db.sh --reset    (drop the data folder first)
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
root=$(cd "$here/../.." && pwd)
data=${MT2332_PGDATA:-/tmp/mt2332-pgdata}
bin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }

if [ "${1:-}" = "--reset" ]; then
  as_pg "$bin/pg_ctl" -D "$data" stop -m fast >/dev/null 2>&1 || true
  rm -rf "$data"
fi
if [ ! -f "$data/PG_VERSION" ]; then
  mkdir -p "$data"; [ "$(id -u)" = 0 ] && chown postgres "$data"
  as_pg "$bin/initdb" -D "$data" -U postgres --auth=trust -E UTF8 --locale=C >/dev/null
  fresh=1
fi
if ! as_pg "$bin/pg_ctl" -D "$data" status >/dev/null 2>&1; then
  as_pg "$bin/pg_ctl" -D "$data" -l "$data/server.log" -w \
    -o "-c listen_addresses=127.0.0.1 -c port=5433 -c unix_socket_directories=/tmp" start >/dev/null
fi
if [ "${fresh:-0}" = 1 ]; then
  psql -h 127.0.0.1 -p 5433 -U postgres -q -c "CREATE ROLE mt2332 LOGIN PASSWORD 'mt2332'" \
       -c "CREATE DATABASE mt2332 OWNER mt2332 ENCODING 'UTF8'"
  psql -h 127.0.0.1 -p 5433 -U mt2332 -d mt2332 -q -v ON_ERROR_STOP=1 \
       -f "$root/src/SQL/MT2332_schema.sql" -f "$here/sample.sql"
fi
echo "database stand-in ready on 127.0.0.1:5433 (database mt2332)"

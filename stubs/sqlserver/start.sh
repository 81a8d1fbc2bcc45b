#!/bin/bash
# Stand-in for the ERP's SQL Server: starts a local PostgreSQL cluster (made on first use) and creates
# the database with the compatibility setup (setup.sql) when it is missing.
# JK_PGDATA, JK_PGPORT and JK_PGDB change the data folder, port and database.
set -e
HERE=$(cd "$(dirname "$0")" && pwd)
PGBIN=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -1)
DATA=${JK_PGDATA:-/tmp/jk_pgdata}
PORT=${JK_PGPORT:-54329}
DB=${JK_PGDB:-jk_kompletacja}
as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }

if [ ! -f "$DATA/PG_VERSION" ]; then
  mkdir -p "$DATA"
  [ "$(id -u)" = 0 ] && chown postgres "$DATA"
  as_pg "$PGBIN/initdb" -D "$DATA" -A trust -U postgres -E UTF8 >/dev/null
fi
if ! as_pg "$PGBIN/pg_ctl" -D "$DATA" status >/dev/null 2>&1; then
  as_pg "$PGBIN/pg_ctl" -D "$DATA" -w -l "$DATA/server.log" \
    -o "-p $PORT -k /tmp -c listen_addresses=localhost" start >/dev/null
fi
PSQL="psql -h localhost -p $PORT -U postgres -v ON_ERROR_STOP=1 -q"
if [ -z "$($PSQL -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = '$DB'")" ]; then
  $PSQL -d postgres -c "CREATE DATABASE $DB"
  $PSQL -d "$DB" -f "$HERE/setup.sql"
fi
echo "Host=localhost;Port=$PORT;Username=postgres;Database=$DB"

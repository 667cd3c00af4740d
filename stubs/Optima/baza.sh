#!/usr/bin/env bash
# Stand-in for the ERP's SQL Server: starts a PostgreSQL cluster on loopback (port 5433) when none
# answers there, and creates the company database CDN_DEMO from schema.sql and demo.sql when it is
# missing. --nowa recreates the database from the two scripts.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
port=${BAZA_PORT:-5433}
dir=${BAZA_KATALOG:-/tmp/jk_zatowarowanie_pg}
bin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
jako() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
if ! "$bin/pg_isready" -q -h localhost -p "$port"; then
  if [ ! -s "$dir/PG_VERSION" ]; then
    mkdir -p "$dir"; [ "$(id -u)" = 0 ] && chown postgres "$dir"
    jako "$bin/initdb" -D "$dir" -U postgres --auth=trust -E UTF8 >/dev/null
  fi
  jako "$bin/pg_ctl" -D "$dir" -l "$dir/log" -w -o "-p $port -k /tmp -c listen_addresses=localhost" start >/dev/null
fi
sql() { "$bin/psql" -h localhost -p "$port" -U postgres -v ON_ERROR_STOP=1 -q "$@"; }
[ "${1:-}" = "--nowa" ] && sql -d postgres -c 'DROP DATABASE IF EXISTS "CDN_DEMO" WITH (FORCE)'
if [ -z "$(sql -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = 'CDN_DEMO'")" ]; then
  sql -d postgres -c 'CREATE DATABASE "CDN_DEMO"'
  sql -d CDN_DEMO -f "$here/schema.sql" -f "$here/demo.sql"
fi

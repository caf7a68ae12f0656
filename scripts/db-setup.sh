#!/usr/bin/env bash
# Starts PostgreSQL (Debian's cluster 15/main) if it is down, makes the role and database if they are
# missing (DB_NAME, default dischargebilling), then drops and reloads the schema and seed of src/App_Data/*.sql (in file-name order).
set -euo pipefail
db=${DB_NAME:-dischargebilling}
top=$(cd "$(dirname "$0")/.." && pwd)
mkdir -p "$top/run"
as_postgres() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else sudo -u postgres "$@"; fi; }
if ! pg_lsclusters -h 15 main | grep -q online; then
    as_postgres pg_ctlcluster 15 main start
    touch "$top/run/pg-started"   # scripts/stop.sh stops what this started
fi
psql_pg() { as_postgres psql -X -q -v ON_ERROR_STOP=1 "$@"; }
[ -n "$(psql_pg -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'app'")" ] ||
    psql_pg -c "CREATE ROLE app LOGIN PASSWORD 'app'"
[ -n "$(psql_pg -tAc "SELECT 1 FROM pg_database WHERE datname = '$db'")" ] ||
    psql_pg -c "CREATE DATABASE $db OWNER app"
{ echo "DROP SCHEMA IF EXISTS public CASCADE; CREATE SCHEMA public;"; cat "$top"/src/App_Data/*.sql; } |
    PGPASSWORD=app PGOPTIONS="-c client_min_messages=warning" psql -X -q -v ON_ERROR_STOP=1 -1 -h 127.0.0.1 -U app -d "$db" -f -
echo "database $db loaded from src/App_Data"

#!/usr/bin/env bash
# Starts PostgreSQL when it is down and loads db/schema.sql into the project's database "cas" (role cas, password cas).
set -e
cd "$(dirname "$0")/.."
version=$(ls /usr/lib/postgresql | sort -n | tail -1)
pg_lsclusters -h | grep -q . || pg_createcluster "$version" main
cluster=$(pg_lsclusters -h | head -1 | awk '{print $1 " " $2}')
pg_lsclusters -h | head -1 | grep -q online || pg_ctlcluster $cluster start
as_postgres() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(as_postgres "SELECT 1 FROM pg_roles WHERE rolname = 'cas'")" = 1 ] || as_postgres "CREATE ROLE cas LOGIN PASSWORD 'cas'"
[ "$(as_postgres "SELECT 1 FROM pg_database WHERE datname = 'cas'")" = 1 ] || as_postgres "CREATE DATABASE cas OWNER cas"
PGPASSWORD=cas psql -h 127.0.0.1 -U cas -d cas -q -v ON_ERROR_STOP=1 -f db/schema.sql

#!/usr/bin/env bash
# Sets up the ZENTENOR database (run as root; .ci/run runs it): starts the cluster of Debian's postgresql package,
# creates the user "jalrera" and the database $JALRERA_DB (default jalrera), the ODBC data source $JALRERA_DSN
# (default ZENTENOR; psqlODBC's "PostgreSQL Unicode" driver) in /etc/odbc.ini, loads every table file <table>.sql
# of this folder whose table is not there yet (and the columns a file has added to a table that is there, and their changed types), and adds
# the installation row of s6800gsp to a new database.
set -euo pipefail
db=${JALRERA_DB:-jalrera}
dsn=${JALRERA_DSN:-ZENTENOR}
dir=$(cd "$(dirname "$0")" && pwd)
ver=$(ls /usr/lib/postgresql | sort -V | tail -1)
pg_lsclusters -h | grep -q "^$ver main" || pg_createcluster "$ver" main
pg_lsclusters -h | grep "^$ver main" | grep -q online || pg_ctlcluster "$ver" main start
port=$(pg_lsclusters -h | awk -v v="$ver" '$1 == v && $2 == "main" {print $3}')
psql_() { su postgres -c "psql -p $port -v ON_ERROR_STOP=1 -qtA $*"; }
psql_ "-c \"SELECT 1 FROM pg_roles WHERE rolname = 'jalrera'\"" | grep -q 1 || psql_ "-c \"CREATE USER jalrera PASSWORD 'jalrera'\""
psql_ "-c \"SELECT 1 FROM pg_database WHERE datname = '$db'\"" | grep -q 1 || psql_ "-c \"CREATE DATABASE $db OWNER jalrera\""
if ! grep -q "^\[$dsn\]" /etc/odbc.ini 2>/dev/null; then
  cat >> /etc/odbc.ini <<INI
[$dsn]
Description=ZENTENOR database $db
Driver=PostgreSQL Unicode
Servername=127.0.0.1
Port=$port
Database=$db
Username=jalrera
Password=jalrera
INI
fi
export PGPASSWORD=jalrera PGOPTIONS='-c client_min_messages=warning'
q() { psql -h 127.0.0.1 -p "$port" -U jalrera -d "$db" -v ON_ERROR_STOP=1 -qtA "$@"; }
q -c "DROP SCHEMA IF EXISTS probe CASCADE; CREATE SCHEMA probe"
for f in "$dir"/*.sql; do
  t=$(basename "$f" .sql)
  if [ -z "$(q -c "SELECT 1 FROM pg_tables WHERE schemaname = 'public' AND tablename = '$t'")" ]; then q -f "$f"; continue; fi
  # a table that is there gets the columns its file has since added
  q -c "SET search_path = probe; $(cat "$f")"
  q -c "SELECT format('ALTER TABLE public.%I ADD COLUMN %I %s;', '$t', a.attname, format_type(a.atttypid, a.atttypmod)) FROM pg_attribute a
        WHERE a.attrelid = 'probe.$t'::regclass AND a.attnum > 0 AND NOT EXISTS (SELECT 1 FROM pg_attribute b WHERE b.attrelid = 'public.$t'::regclass AND b.attname = a.attname)" | q
  # and the types its file has since changed (a unit key: integer to text)
  q -c "SELECT format('ALTER TABLE public.%I ALTER COLUMN %I TYPE %s;', '$t', a.attname, format_type(a.atttypid, a.atttypmod)) FROM pg_attribute a JOIN pg_attribute b ON b.attrelid = 'public.$t'::regclass AND b.attname = a.attname
        WHERE a.attrelid = 'probe.$t'::regclass AND a.attnum > 0 AND format_type(a.atttypid, a.atttypmod) <> format_type(b.atttypid, b.atttypmod)" | q
done
q -c "DROP SCHEMA probe CASCADE"
[ -n "$(q -c "SELECT 1 FROM s6800gsp")" ] || q -c "INSERT INTO s6800gsp (gsp, versakt, cur) VALUES (0, 'A3 24.0.0', 'EUR')"

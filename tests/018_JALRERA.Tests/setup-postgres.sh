#!/usr/bin/env bash
# Starts the PostgreSQL that 018's test talks to through ODBC (run as root, by .ci/run):
# the cluster of Debian's postgresql package, the user and database "jalrera", and the ODBC data
# source JALRERA018 (psqlODBC's "PostgreSQL Unicode" driver of odbc-postgresql) in /etc/odbc.ini.
set -euo pipefail
ver=$(ls /usr/lib/postgresql | sort -V | tail -1)
pg_lsclusters -h | grep -q "^$ver main" || pg_createcluster "$ver" main
pg_lsclusters -h | grep "^$ver main" | grep -q online || pg_ctlcluster "$ver" main start
port=$(pg_lsclusters -h | awk -v v="$ver" '$1 == v && $2 == "main" {print $3}')
psql_() { su postgres -c "psql -p $port -tAc \"$1\""; }
psql_ "SELECT 1 FROM pg_roles WHERE rolname = 'jalrera'" | grep -q 1 || psql_ "CREATE USER jalrera PASSWORD 'jalrera'"
psql_ "SELECT 1 FROM pg_database WHERE datname = 'jalrera'" | grep -q 1 || psql_ "CREATE DATABASE jalrera OWNER jalrera"
if ! grep -q '^\[JALRERA018\]' /etc/odbc.ini 2>/dev/null; then
  cat >> /etc/odbc.ini <<INI
[JALRERA018]
Description=PostgreSQL database of 018's test
Driver=PostgreSQL Unicode
Servername=127.0.0.1
Port=$port
Database=jalrera
Username=jalrera
Password=jalrera
INI
fi

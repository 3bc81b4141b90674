#!/usr/bin/env bash
# Starts PostgreSQL 15 and creates TestDB, its login and its tables when they are missing.
# Run as root; the login and password are those of the TestDB connection string in src/Web.config.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
as_postgres() { (cd / && runuser -u postgres -- psql -v ON_ERROR_STOP=1 -qtA "$@"); }
pg_ctlcluster 15 main status >/dev/null || pg_ctlcluster 15 main start
[ -n "$(as_postgres -c "SELECT 1 FROM pg_roles WHERE rolname = 'testdb'")" ] ||
  as_postgres -c "CREATE ROLE testdb LOGIN PASSWORD 'testdb'"
[ -n "$(as_postgres -c "SELECT 1 FROM pg_database WHERE datname = 'TestDB'")" ] ||
  as_postgres -c 'CREATE DATABASE "TestDB" OWNER testdb'
{ echo 'SET ROLE testdb; SET client_min_messages = warning;'; cat "$root/src/App_Data/TestDB.sql"; } | as_postgres -d TestDB

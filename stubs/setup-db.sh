#!/usr/bin/env bash
# Starts the local PostgreSQL that stands in for the Oracle server, creates the role mt0520k and the
# databases mt0520k (schema + sample data) and mt0520k_test (filled by the tests). Run as root.
set -eu
cd "$(dirname "$0")/.."
ver=$(ls /etc/postgresql | sort -n | tail -1)
pg_ctlcluster "$ver" main start 2>/dev/null || true
sql() { su postgres -c "psql -qtAc \"$1\""; }
[ "$(sql "select 1 from pg_roles where rolname='mt0520k'")" = 1 ] || sql "create role mt0520k login password 'mt0520k'"
for db in mt0520k mt0520k_test; do
  [ "$(sql "select 1 from pg_database where datname='$db'")" = 1 ] || sql "create database $db owner mt0520k"
done
export PGPASSWORD=mt0520k
psql -q -h localhost -U mt0520k -d mt0520k -f src/SQL/schema.sql -f stubs/sample_data.sql

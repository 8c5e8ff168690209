#!/usr/bin/env bash
# Stand-in for the Optima database server: starts the local PostgreSQL server, creates the
# database "optima" and its user, and loads stubs/cdn.sql afresh. Run as root.
set -euo pipefail
export PGOPTIONS="-c client_min_messages=warning"
here=$(cd "$(dirname "$0")" && pwd)
ver=$(ls /usr/lib/postgresql | sort -n | tail -n 1)
pg_lsclusters -h | grep -q "^$ver main" || pg_createcluster "$ver" main
pg_ctlcluster "$ver" main start >/dev/null 2>&1 || true
until pg_isready -q -h localhost; do sleep 1; done
su postgres -c "PGOPTIONS='$PGOPTIONS' psql -q -v ON_ERROR_STOP=1" <<'SQL'
DROP DATABASE IF EXISTS optima WITH (FORCE);
DROP ROLE IF EXISTS optima;
CREATE ROLE optima LOGIN PASSWORD 'optima';
CREATE DATABASE optima OWNER optima;
SQL
PGPASSWORD=optima psql -q -v ON_ERROR_STOP=1 -h localhost -U optima -d optima -f "$here/cdn.sql"

#!/bin/bash
# Stand-in for the SQL Server and the School Jet/Access file the program reaches through OleDb (see stubs/OleDb.vb):
# installs Debian's PostgreSQL if missing, starts it, creates the roles (sa with the password in src/App.config,
# "Admin" for Jet files with the Jet database password in src/NextDAO.vb) and one database per db/*.sql, named
# after the file, with the helper functions the T-SQL dialect needs. A database that is there already keeps its
# data; `database.sh fresh` recreates them all from db/.
set -e
cd "$(dirname "$0")/.."
command -v pg_ctlcluster >/dev/null || { apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y postgresql; }
ver=$(ls /usr/lib/postgresql | sort -n | tail -1)
pg_lsclusters -h | grep -q "^$ver main" || pg_createcluster "$ver" main
# A server killed when a session ends can linger a moment as a zombie that pg_ctl still counts as running and
# whose socket lock blocks a new start: ask pg_lsclusters (it reads the process's command line) and try again.
for try in $(seq 30); do
  pg_lsclusters -h | grep -q "^$ver main [0-9]* online" && break
  pg_ctlcluster "$ver" main start || sleep 1
done
psql() { PGOPTIONS="$PGOPTIONS -c client_min_messages=warning" runuser -u postgres -- psql -X -q -v ON_ERROR_STOP=1 "$@"; }
role() {
  psql -tAc "SELECT 1 FROM pg_roles WHERE rolname='$1'" | grep -q 1 || psql -c "CREATE ROLE \"$1\""
  psql -c "ALTER ROLE \"$1\" LOGIN SUPERUSER PASSWORD '$2'"
}
role sa "$(grep -oP 'pwd=\K[^;"]*' src/App.config)"
role Admin "$(grep -oP 'Database Password=\K[^;"]*' src/NextDAO.vb)"
for f in db/*.sql; do
  name=$(basename "$f" .sql)
  [ "${1:-}" != fresh ] && psql -tAc "SELECT 1 FROM pg_database WHERE datname='$name'" | grep -q 1 && continue
  psql -c "DROP DATABASE IF EXISTS \"$name\" WITH (FORCE)" -c "CREATE DATABASE \"$name\" OWNER sa TEMPLATE template0 ENCODING 'UTF8' LOCALE 'C'" \
       -c "ALTER DATABASE \"$name\" SET datestyle = 'ISO, MDY'"
  psql -d "$name" <<'SQL'
CREATE FUNCTION month(timestamp) RETURNS int AS 'SELECT extract(month FROM $1)::int' LANGUAGE sql IMMUTABLE;
CREATE FUNCTION len(text) RETURNS int AS 'SELECT length(rtrim($1))' LANGUAGE sql IMMUTABLE;
CREATE FUNCTION "left"(date, int) RETURNS text AS 'SELECT left(to_char($1, ''YYYY-MM-DD''), $2)' LANGUAGE sql IMMUTABLE;
SQL
  PGOPTIONS="-c role=sa" psql -d "$name" < "$f"
done

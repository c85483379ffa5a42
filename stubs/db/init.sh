#!/bin/bash
# Demo database for MT5041 (stand-in for the suite's server): initialises a PostgreSQL 15 cluster
# as the postgres user, starts it on 127.0.0.1:55432, creates role and database mt5041 and
# (re)loads schema.sql and demo.sql, so every call resets the demo data. Run as root; idempotent.
set -euo pipefail

PGBIN=/usr/lib/postgresql/15/bin
PGDATA=${MT5041_PGDATA:-/var/tmp/mt5041-pg}
PGPORT=55432
DBDIR=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
cd /

as_pg() { runuser -u postgres -- "$@"; }
pgsql() { as_pg "$PGBIN/psql" -h "$PGDATA" -p "$PGPORT" -v ON_ERROR_STOP=1 -X -q "$@"; }

if [ ! -f "$PGDATA/PG_VERSION" ]; then
    mkdir -p "$PGDATA"
    chown postgres:postgres "$PGDATA"
    chmod 700 "$PGDATA"
    out=$(as_pg "$PGBIN/initdb" -D "$PGDATA" -E UTF8 --locale=C.UTF-8 -U postgres \
        --auth-local=trust --auth-host=scram-sha-256 2>&1) || { echo "$out" >&2; exit 1; }
    echo "$out" >"$PGDATA/initdb.log"
    cat >>"$PGDATA/postgresql.conf" <<EOF
listen_addresses = '127.0.0.1'
port = $PGPORT
unix_socket_directories = '$PGDATA'
EOF
fi

if ! as_pg "$PGBIN/pg_ctl" -D "$PGDATA" status >/dev/null 2>&1; then
    as_pg "$PGBIN/pg_ctl" -D "$PGDATA" -l "$PGDATA/server.log" -w -t 60 start >/dev/null \
        || { tail -n 30 "$PGDATA/server.log" >&2; exit 1; }
fi

export PGCLIENTENCODING=UTF8 PGOPTIONS="-c client_min_messages=warning"
if [ -z "$(pgsql -d postgres -tAc "SELECT 1 FROM pg_roles WHERE rolname = 'mt5041'")" ]; then
    pgsql -d postgres -c "CREATE ROLE mt5041 LOGIN PASSWORD 'mt5041'"
fi
if [ -z "$(pgsql -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname = 'mt5041'")" ]; then
    pgsql -d postgres -c "CREATE DATABASE mt5041 OWNER mt5041 ENCODING 'UTF8'"
fi

# The files are read by this (root) shell and fed on stdin, so postgres needs no access to them.
pgsql -U mt5041 -d mt5041 -1 -f - <"$DBDIR/schema.sql"
pgsql -U mt5041 -d mt5041 -1 -f - <"$DBDIR/demo.sql"
echo "mt5041 demo database ready on 127.0.0.1:$PGPORT"

#!/usr/bin/env bash
# SQL Server stand-in: starts a throwaway PostgreSQL server on 127.0.0.1, port PGPORT (55432),
# as the postgres user, creates the database modicupdtretpty and loads stubs/sqlserver.sql and
# src/schema.sql into it. Stop it with: su postgres -c "pg_ctl -D $PGDATA stop"
set -eu
here=$(cd "$(dirname "$0")/.." && pwd)
export PATH=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1):$PATH
export PGPORT=${PGPORT:-55432} PGDATA=${PGDATA:-/tmp/modicupdtretpty-pg}
[ ! -f "$PGDATA/postmaster.pid" ] || su postgres -c "pg_ctl -D $PGDATA -m fast stop"
rm -rf "$PGDATA"
install -d -o postgres "$PGDATA"
su postgres -c "initdb -A trust -U postgres -D $PGDATA" > /dev/null
su postgres -c "pg_ctl -D $PGDATA -l $PGDATA/server.log -w -o '-c listen_addresses=127.0.0.1 -k /tmp -p $PGPORT' start"
psql -h 127.0.0.1 -U postgres -c 'create database modicupdtretpty' > /dev/null
psql -h 127.0.0.1 -U postgres -d modicupdtretpty -v ON_ERROR_STOP=1 -q -f "$here/stubs/sqlserver.sql" -f "$here/src/schema.sql"

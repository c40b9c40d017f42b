#!/usr/bin/env bash
# The database stand-in: a private PostgreSQL 15 cluster in .db/pg (127.0.0.1:55432, trust) with the
# databases hotel and melremex, and stubs/SqlServer (the SQL Server stand-in) on 127.0.0.1:14330
# (DB_PGPORT and DB_TDSPORT choose other ports).
#   db.sh start [--keep]   create/start both; recreate the databases and load db/hotel, db/erp
#                          (--keep: keep existing databases, load only into missing ones)
#   db.sh reload           drop, recreate and load the databases
#   db.sh stop             stop the stand-in and PostgreSQL
set -eo pipefail
ROOT=$(cd "$(dirname "$0")/.." && pwd)
DB=$ROOT/.db
PGDATA=$DB/pg
PGBIN=/usr/lib/postgresql/15/bin
PORT=${DB_PGPORT:-55432}
TDSPORT=${DB_TDSPORT:-14330}
PIDFILE=$DB/sqlserver.pid
export PGHOST=127.0.0.1 PGPORT=$PORT PGUSER=postgres

as_pg() { if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi; }
psql_q() { PGOPTIONS="$PGOPTIONS -c client_min_messages=warning" "$PGBIN/psql" -X -q -v ON_ERROR_STOP=1 "$@"; }

pg_start() {
  mkdir -p "$DB/run"
  if [ "$(id -u)" = 0 ]; then
    chown postgres "$DB/run"
    # the postgres user must be able to reach .db: let it through folders closed to others
    local d=$DB
    until as_pg test -x "$DB/run"; do d=$(dirname "$d"); [ "$d" = / ] && break; chmod o+x "$d"; done
  fi
  if [ ! -s "$PGDATA/PG_VERSION" ]; then
    mkdir -p "$PGDATA"
    [ "$(id -u)" = 0 ] && chown postgres "$PGDATA"
    as_pg "$PGBIN/initdb" -D "$PGDATA" -U postgres -A trust -E UTF8 --locale=C.UTF-8 >/dev/null
  fi
  if ! as_pg "$PGBIN/pg_ctl" -D "$PGDATA" status >/dev/null 2>&1; then
    as_pg "$PGBIN/pg_ctl" -D "$PGDATA" -l "$DB/run/postgres.log" -w -s start \
      -o "-c listen_addresses=127.0.0.1 -p $PORT -k $DB/run -c datestyle=ISO,MDY"
  fi
  for _ in $(seq 60); do "$PGBIN/pg_isready" -q && return 0; sleep 0.5; done
  echo "PostgreSQL did not start (see $DB/run/postgres.log)" >&2; return 1
}

# load NAME DIR [--keep]: (re)create database NAME and load DIR/*.sql in file-name order
load() {
  local name=$1 dir=$2
  if [ "$3" = --keep ] && [ -n "$(psql_q -d postgres -tAc "SELECT 1 FROM pg_database WHERE datname='$name'")" ]; then
    return 0
  fi
  psql_q -d postgres -c "DROP DATABASE IF EXISTS $name WITH (FORCE)" -c "CREATE DATABASE $name"
  local f
  for f in $(LC_ALL=C ls "$dir"/*.sql 2>/dev/null); do
    PGOPTIONS='-c check_function_bodies=off' psql_q -d "$name" -f "$f" >/dev/null
  done
}

tds_running() { [ -s "$PIDFILE" ] && kill -0 "$(cat "$PIDFILE")" 2>/dev/null; }

tds_start() {
  tds_running && return 0
  local out
  out=$(dotnet build "$ROOT/stubs/SqlServer/SqlServer.csproj" -c Release -nologo -v q -clp:ErrorsOnly) || { echo "$out" >&2; return 1; }
  nohup dotnet "$ROOT/stubs/SqlServer/bin/Release/net10.0/SqlServer.dll" $TDSPORT \
    "Host=127.0.0.1;Port=$PORT;Username=postgres" >"$DB/sqlserver.log" 2>&1 &
  echo $! >"$PIDFILE"
  for _ in $(seq 60); do
    (exec 3<>/dev/tcp/127.0.0.1/$TDSPORT) 2>/dev/null && return 0
    tds_running || break
    sleep 0.5
  done
  echo "The SQL Server stand-in did not start (see $DB/sqlserver.log)" >&2; return 1
}

case "$1" in
  start)
    pg_start
    load hotel "$ROOT/db/hotel" "$2"
    load melremex "$ROOT/db/erp" "$2"
    tds_start ;;
  reload)
    pg_start
    load hotel "$ROOT/db/hotel"
    load melremex "$ROOT/db/erp" ;;
  stop)
    if tds_running; then
      kill "$(cat "$PIDFILE")"
      for _ in $(seq 20); do tds_running || break; sleep 0.25; done
    fi
    rm -f "$PIDFILE"
    if [ -s "$PGDATA/PG_VERSION" ] && as_pg "$PGBIN/pg_ctl" -D "$PGDATA" status >/dev/null 2>&1; then
      as_pg "$PGBIN/pg_ctl" -D "$PGDATA" -w -s stop -m fast
    fi ;;
  *) echo "usage: $0 start [--keep] | reload | stop" >&2; exit 2 ;;
esac

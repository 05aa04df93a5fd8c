#!/usr/bin/env bash
# Stands in for the SQL Server the program expects: starts a local PostgreSQL 15 and the TDS stand-in
# (stubs/SqlServer) in front of it, and creates + loads the clinic database through the stand-in when it is absent.
# Idempotent: what already runs is left running.
set -euo pipefail

HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "$HERE/.." && pwd)"
PGBIN=/usr/lib/postgresql/15/bin
PGDATA="${TORRITIX_PGDATA:-/tmp/torritix-pg}"
PGPORT=55432
LOGDIR="${TORRITIX_LOGDIR:-/tmp/torritix-logs}"
TDSPORT="${TORRITIX_TDS_PORT:-$(sed -n 's/^Port=//p' "$HERE/SqlServer/SqlServerStandIn.settings" 2>/dev/null || true)}"
TDSPORT="${TDSPORT:-14330}"
mkdir -p "$LOGDIR"
chmod 777 "$LOGDIR" 2>/dev/null || true

as_pg() {
  if [ "$(id -u)" = 0 ]; then runuser -u postgres -- "$@"; else "$@"; fi
}

# --- PostgreSQL -------------------------------------------------------------------------------
if ! "$PGBIN/pg_isready" -q -h /tmp -p "$PGPORT"; then
  if [ ! -s "$PGDATA/PG_VERSION" ]; then
    mkdir -p "$PGDATA"
    [ "$(id -u)" = 0 ] && chown postgres:postgres "$PGDATA"
    pwfile="$(mktemp)"; echo torritix > "$pwfile"; chmod 644 "$pwfile"
    as_pg "$PGBIN/initdb" -D "$PGDATA" -U torritix --pwfile="$pwfile" -A md5 --auth-local=trust -E UTF8 --locale=C.UTF-8 >"$LOGDIR/initdb.log" 2>&1
    rm -f "$pwfile"
  fi
  as_pg "$PGBIN/pg_ctl" -D "$PGDATA" -l "$LOGDIR/postgresql.log" -w -t 60 \
    -o "-p $PGPORT -k /tmp -c listen_addresses=127.0.0.1 -c max_connections=200 -c fsync=off" start >/dev/null
fi

# --- the stand-in (built first: the loader is the same program) --------------------------------
PROJ="$HERE/SqlServer/SqlServerStandIn.vbproj"
BIN="$HERE/SqlServer/bin/Debug/net10.0/SqlServerStandIn.dll"
answers() { (exec 3<>"/dev/tcp/127.0.0.1/$TDSPORT") 2>/dev/null; }
running=0; answers && running=1
if [ "$running" = 0 ] || [ ! -f "$BIN" ]; then
  dotnet build "$PROJ" -nologo -v q >"$LOGDIR/standin-build.log" 2>&1 || { cat "$LOGDIR/standin-build.log"; exit 1; }
fi

# --- the clinic database, loaded through the stand-in's translation -----------------------------
SCHEMA="$ROOT/003_TorriTixData/src/Database/Schema.sql"
SEED="$ROOT/003_TorriTixData/src/Database/Seed.sql"
loaded=0
if [ -f "$SCHEMA" ] && ! PGPASSWORD=torritix "$PGBIN/psql" -h /tmp -p "$PGPORT" -U torritix -d postgres -tAc \
     "SELECT 1 FROM pg_database WHERE datname = 'torritix_clinic'" | grep -q 1; then
  loaded=1; ok=1
  dotnet "$BIN" --load "$SCHEMA" --database "TorriTix Clinic" >"$LOGDIR/load.log" 2>&1 || ok=0
  if [ -f "$SEED" ]; then
    dotnet "$BIN" --load "$SEED" --database "TorriTix Clinic" >>"$LOGDIR/load.log" 2>&1 || ok=0
  fi
  if [ "$ok" = 0 ]; then
    tail -n 40 "$LOGDIR/load.log"
    echo "WARNING: the clinic database loaded with errors (see $LOGDIR/load.log); drop database torritix_clinic to reload"
  fi
fi

# a stand-in that knew an earlier torritix_clinic restarts, so it sees the new database's types
if [ "$running" = 1 ] && [ "$loaded" = 1 ] && [ -f "$LOGDIR/standin.pid" ]; then
  kill "$(cat "$LOGDIR/standin.pid")" 2>/dev/null || true
  for _ in $(seq 1 20); do answers || break; sleep 0.25; done
  running=0
fi
if [ "$running" = 0 ]; then
  TORRITIX_TDS_PORT="$TDSPORT" nohup dotnet "$BIN" >>"$LOGDIR/standin.log" 2>&1 &
  echo $! > "$LOGDIR/standin.pid"
  for _ in $(seq 1 60); do answers && break; sleep 0.5; done
  answers || { echo "SQL Server stand-in did not start; see $LOGDIR/standin.log"; exit 1; }
fi

echo "PostgreSQL 127.0.0.1:$PGPORT (data $PGDATA); SQL Server stand-in 127.0.0.1:$TDSPORT; logs in $LOGDIR"

#!/usr/bin/env bash
# Stands in for the SQL Server the program expects: starts a local PostgreSQL 15 and the TDS stand-in
# (stubs/SqlServer) in front of it, and creates + loads the clinic database through the stand-in when it is absent
# or was loaded from other Schema.sql/Seed.sql than the ones in the tree.
# Idempotent: what already runs is left running.
set -euo pipefail

HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "$HERE/.." && pwd)"
PGBIN=/usr/lib/postgresql/15/bin
PGDATA="${TORRITIX_PGDATA:-/tmp/torritix-pg}"
PGPORT="${TORRITIX_PG_PORT:-55432}"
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
answers() { (exec 3<>"/dev/tcp/127.0.0.1/${1:-$TDSPORT}") 2>/dev/null; }
running=0; answers && running=1
if [ "$running" = 0 ] || [ ! -f "$BIN" ]; then
  dotnet build "$PROJ" -nologo -v q >"$LOGDIR/standin-build.log" 2>&1 || { cat "$LOGDIR/standin-build.log"; exit 1; }
fi

# --- the clinic database, loaded through the stand-in's translation -----------------------------
SCHEMA="$ROOT/003_TorriTixData/src/Database/Schema.sql"
SEED="$ROOT/003_TorriTixData/src/Database/Seed.sql"
pgq() { PGPASSWORD=torritix "$PGBIN/psql" -h /tmp -p "$PGPORT" -U torritix -tAq "$@"; }
loaded=0
if [ -f "$SCHEMA" ]; then
  sum="$(cat "$SCHEMA" "$SEED" 2>/dev/null | sha1sum | cut -c1-40)"
  if pgq -d postgres -c "SELECT 1 FROM pg_database WHERE datname = 'torritix_clinic'" | grep -q 1; then
    # loaded from other files than the ones now in the tree: load anew
    if [ "$(pgq -d torritix_clinic -c "SELECT checksum FROM public.standin_load" 2>/dev/null || true)" != "$sum" ]; then
      pgq -d postgres -c "DROP DATABASE torritix_clinic WITH (FORCE)"
    fi
  fi
fi
if [ -f "$SCHEMA" ] && ! pgq -d postgres -c "SELECT 1 FROM pg_database WHERE datname = 'torritix_clinic'" | grep -q 1; then
  loaded=1; ok=1
  dotnet "$BIN" --load "$SCHEMA" --database "TorriTix Clinic" >"$LOGDIR/load.log" 2>&1 || ok=0
  if [ -f "$SEED" ]; then
    dotnet "$BIN" --load "$SEED" --database "TorriTix Clinic" >>"$LOGDIR/load.log" 2>&1 || ok=0
  fi
  pgq -d torritix_clinic -c "CREATE TABLE IF NOT EXISTS public.standin_load (checksum text); DELETE FROM public.standin_load; INSERT INTO public.standin_load VALUES ('$sum')"
  if [ "$ok" = 0 ]; then
    tail -n 40 "$LOGDIR/load.log"
    echo "WARNING: the clinic database loaded with errors (see $LOGDIR/load.log)"
  fi
fi

# the binaries database the program also opens: empty unless a Binaries.sql ships beside the schema
BINARIES="$ROOT/003_TorriTixData/src/Database/Binaries.sql"
if ! pgq -d postgres -c "SELECT 1 FROM pg_database WHERE datname = 'torritix_binaries'" | grep -q 1; then
  loaded=1
  if [ -f "$BINARIES" ]; then
    dotnet "$BIN" --load "$BINARIES" --database "TorriTix Binaries" >>"$LOGDIR/load.log" 2>&1 || echo "WARNING: Binaries.sql loaded with errors (see $LOGDIR/load.log)"
  else
    dotnet "$BIN" --create --database "TorriTix Binaries" >>"$LOGDIR/load.log" 2>&1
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

# --- the error-report stand-in (stubs/ErrorReport): stores the reports the program sends -----------
ERPORT="$(sed -n 's/^Port=//p' "$HERE/ErrorReport/ErrorReportStandIn.settings" 2>/dev/null || true)"; ERPORT="${ERPORT:-14381}"
ERBIN="$HERE/ErrorReport/bin/Debug/net10.0/ErrorReportStandIn.dll"
if ! answers "$ERPORT"; then
  [ -f "$ERBIN" ] || dotnet build "$HERE/ErrorReport/ErrorReportStandIn.vbproj" -nologo -v q >"$LOGDIR/errorreport-build.log" 2>&1 || { cat "$LOGDIR/errorreport-build.log"; exit 1; }
  nohup dotnet "$ERBIN" >>"$LOGDIR/errorreport.log" 2>&1 &
  echo $! > "$LOGDIR/errorreport.pid"
  for _ in $(seq 1 20); do answers "$ERPORT" && break; sleep 0.5; done
fi

echo "PostgreSQL 127.0.0.1:$PGPORT (data $PGDATA); SQL Server stand-in 127.0.0.1:$TDSPORT; error reports 127.0.0.1:$ERPORT; logs in $LOGDIR"

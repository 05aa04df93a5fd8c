#!/usr/bin/env bash
# Starts the program as a user would: PostgreSQL and the SQL Server stand-in (stubs/start-services.sh),
# the build of 001, the connection settings pointing at the stand-in (HKCU\Software\TorriTix\Clinic,
# Mono's registry under ~/.mono), then 001 under Mono (inside xvfb-run when there is no DISPLAY).
# Arguments are handed to the program.
set -euo pipefail

HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "$HERE/.." && pwd)"

bash "$HERE/start-services.sh"

dotnet build "$ROOT/001_TorritixJournal/src/TorritixJournal.vbproj" -nologo -v q

bash "$HERE/set-connection.sh"

cd "$ROOT/001_TorritixJournal/src/bin/Debug/net48"
export MONO_IOMAP=all
# Mono writes the program's event log entries (EventLog) as files under this folder.
export MONO_EVENTLOG_TYPE="${MONO_EVENTLOG_TYPE:-local:/tmp/torritix-eventlog}"
if [ -n "${DISPLAY:-}" ]; then
  exec mono TorritixJournal.exe "$@"
else
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono TorritixJournal.exe "$@"
fi

#!/usr/bin/env bash
# Test code: starts the services, builds the runner (and the program), points the connection at the
# stand-in and runs the program behind its licence check (see Runner.vb for the options), e.g.
#   bash tests/Runner/run.sh --user admin --password admin --tag CustomerForm --shot /tmp/customer.png
set -euo pipefail
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "$HERE/../.." && pwd)"
bash "$ROOT/stubs/start-services.sh"
dotnet build "$HERE/Runner.vbproj" -nologo -v q
bash "$ROOT/stubs/set-connection.sh"
export MONO_IOMAP=all
# Mono writes the program's event log entries (EventLog) as files under this folder.
export MONO_EVENTLOG_TYPE="${MONO_EVENTLOG_TYPE:-local:/tmp/torritix-eventlog}"
cd "$HERE/bin/Debug/net48"
if [ -n "${DISPLAY:-}" ]; then
  exec mono TorritixRunner.exe "$@"
else
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono TorritixRunner.exe "$@"
fi

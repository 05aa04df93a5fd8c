#!/usr/bin/env bash
# Starts the program as a user would: PostgreSQL and the SQL Server stand-in (stubs/start-services.sh),
# the build of 001, the connection settings pointing at the stand-in (HKCU\Software\TorriTix\Clinic,
# Mono's registry under ~/.mono), then 001 under Mono (inside xvfb-run when there is no DISPLAY).
# Arguments are handed to the program.
set -euo pipefail

HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "$HERE/.." && pwd)"
TDSPORT="${TORRITIX_TDS_PORT:-$(sed -n 's/^Port=//p' "$HERE/SqlServer/SqlServerStandIn.settings" 2>/dev/null || true)}"
TDSPORT="${TDSPORT:-14330}"

bash "$HERE/start-services.sh"

dotnet build "$ROOT/001_TorritixJournal/src/TorritixJournal.vbproj" -nologo -v q

# The program keeps its connection strings in HKCU\Software\TorriTix\Clinic; Mono keeps HKCU in ~/.mono/registry.
python3 - "$HOME/.mono/registry/CurrentUser/software/torritix/clinic/values.xml" "$TDSPORT" <<'PY'
import os, sys, xml.etree.ElementTree as ET
path, port = sys.argv[1], sys.argv[2]
os.makedirs(os.path.dirname(path), exist_ok=True)
root = ET.parse(path).getroot() if os.path.exists(path) else ET.Element("values")
wanted = {
    "ClinicConnectionString": f"Data Source=127.0.0.1,{port};Initial Catalog=TorriTix Clinic;User ID=torritix;Password=torritix;Encrypt=false",
    "BinariesConnectionString": f"Data Source=127.0.0.1,{port};Initial Catalog=TorriTix Binaries;User ID=torritix;Password=torritix;Encrypt=false",
}
for name, value in wanted.items():
    el = next((v for v in root.findall("value") if v.get("name") == name), None)
    if el is None:
        el = ET.SubElement(root, "value", name=name, type="string")
    el.text = value
ET.ElementTree(root).write(path)
PY

cd "$ROOT/001_TorritixJournal/src/bin/Debug/net48"
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then
  exec mono TorritixJournal.exe "$@"
else
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono TorritixJournal.exe "$@"
fi

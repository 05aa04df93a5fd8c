#!/usr/bin/env bash
# Points the program's connection settings at the SQL Server stand-in: HKCU\Software\TorriTix\Clinic
# ClinicConnectionString / BinariesConnectionString, which Mono keeps in ~/.mono/registry.
set -euo pipefail
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
TDSPORT="${TORRITIX_TDS_PORT:-$(sed -n 's/^Port=//p' "$HERE/SqlServer/SqlServerStandIn.settings" 2>/dev/null || true)}"
TDSPORT="${TDSPORT:-14330}"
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

#!/usr/bin/env bash
# Builds the program and its tests, starts MariaDB with sr2s_db and the RFID reader stand-in, and
# runs the tests under Xvfb. The tests empty user_data_tbl as they go.
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/tests/sr2s.Tests.vbproj" -c Release -nologo -v q
"$root/database/start.sh"
"$root/stubs/rfid-reader/reader.sh" start
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
status=0
LD_PRELOAD="$root/stubs/run/modemlines.so" xvfb-run -a -s "-screen 0 1280x800x24" \
  mono "$runner" "$root/tests/bin/Release/net48/sr2s.Tests.dll" -noshadow -xml "$root/tests/bin/results.xml" "$@" || status=$?
"$root/stubs/rfid-reader/reader.sh" stop
python3 - "$root/tests/bin/results.xml" <<'PY' || status=1
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed")
PY
exit $status

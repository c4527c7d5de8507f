#!/usr/bin/env bash
# Starts the program: builds it, starts MariaDB with sr2s_db and the RFID reader stand-in, then
# opens the form (under Xvfb where there is no display).
set -e
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/src/sr2sapplicationprototype.vbproj" -c Release -nologo -v q
"$root/database/start.sh"
"$root/stubs/rfid-reader/reader.sh" start
program=(env LD_PRELOAD="$root/stubs/run/modemlines.so" mono "$root/src/bin/Release/net48/sr2sapplicationprototype.exe")
if [ -n "$DISPLAY" ]; then
  "${program[@]}"
else
  xvfb-run -a -s "-screen 0 1280x800x24" "${program[@]}"
fi

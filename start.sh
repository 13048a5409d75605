#!/usr/bin/env bash
# Builds ZendaRo-FPA if needed and starts it under Mono, with the Excel stand-in on PATH and
# registered as an installed Excel. Start arguments (-t, -u, -c, -v, -?) pass through.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"

dotnet build "$root/006_ZendaRoFPA/src/ZendaRoFPA.vbproj" -nologo -v q
dotnet build "$root/stubs/excel/ExcelStandIn.csproj" -nologo -v q

export MONO_IOMAP=all
export PATH="$root/stubs/excel:$PATH"
excel.exe /regserver

exec mono "$root/006_ZendaRoFPA/src/bin/Debug/net48/ZendaRoFPA.exe" "$@"

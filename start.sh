#!/usr/bin/env bash
# Builds ZendaRo-FPA if needed and starts it under Mono, with the Excel stand-in on PATH and
# registered as an installed Excel. Start arguments (-t, -u, -c, -v, -?) pass through.
set -euo pipefail
root="$(cd "$(dirname "$0")" && pwd)"

dotnet build "$root/ZendaRo_FPA/ZendaRoFPA.vbproj" -nologo -v q
dotnet build "$root/stubs/excel/ExcelStandIn.csproj" -nologo -v q

export MONO_IOMAP=all
export PATH="$root/stubs/excel:$PATH"
excel.exe /regserver

# Mono names other processes after their launcher: a launcher named after the program lets the
# program's check for a running copy find this one.
out="$root/ZendaRo_FPA/bin/Debug/net48"
mono_bin="$(readlink -f "$(command -v mono)")"
if [ "$mono_bin" -nt "$out/ZendaRoFPA" ]; then
  cp "$mono_bin" "$out/ZendaRoFPA"
fi

exec "$out/ZendaRoFPA" "$out/ZendaRoFPA.exe" "$@"

#!/bin/sh
# Starts the SQL Server stand-in: run.sh PORT DBFILE. Builds it first when the build is missing or older than its
# sources; a new DBFILE gets the program's schema (QBIDDAL/db/QBID.sql). It prints "listening on 127.0.0.1:PORT"
# once it accepts connections.
set -e
here=$(cd "$(dirname "$0")" && pwd)
out="$here/bin/run"
[ $# -ge 2 ] || { echo "usage: $0 PORT DBFILE" >&2; exit 2; }
if [ ! -f "$out/SqlServer.dll" ] || [ -n "$(find "$here" -maxdepth 1 \( -name '*.cs' -o -name '*.csproj' \) -newer "$out/SqlServer.dll")" ]; then
  log=$(mktemp)
  if ! dotnet build "$here/SqlServer.csproj" -c Release -o "$out" -nologo -v q >"$log" 2>&1; then
    cat "$log" >&2; rm -f "$log"; exit 1
  fi
  rm -f "$log"
fi
exec dotnet "$out/SqlServer.dll" "$1" "$2" "$here/../../QBIDDAL/db/QBID.sql"

#!/bin/sh
# Starts the news web service stand-in: run.sh PORT. Builds it first when the build is missing or older than
# its sources; it prints "NewsService listening on 127.0.0.1:PORT" once it accepts connections.
set -e
here=$(cd "$(dirname "$0")" && pwd)
out="$here/bin/run"
[ $# -ge 1 ] || { echo "usage: $0 PORT" >&2; exit 2; }
if [ ! -f "$out/NewsService.dll" ] || [ -n "$(find "$here/Program.cs" "$here/NewsService.csproj" -newer "$out/NewsService.dll")" ]; then
  log=$(mktemp)
  if ! dotnet build "$here/NewsService.csproj" -c Release -o "$out" -nologo -v q >"$log" 2>&1; then
    cat "$log" >&2; rm -f "$log"; exit 1
  fi
  rm -f "$log"
fi
exec dotnet "$out/NewsService.dll" "$1" "$here/news.xml"

#!/bin/bash
# Starts the program: the SQL Server stand-in (port 14330, as WELVONO's App.config says) on
# data/QBID.db (made from the schema on first use), the news service stand-in as the HTTP
# proxy, then WELVONO under Mono. The stand-ins stop when the program ends.
set -e
cd "$(dirname "$0")/.."
dotnet build QBID.sln -c Release -v q -nologo > /dev/null
mkdir -p data
stubs/SqlServer/run.sh 14330 data/QBID.db > data/sqlserver.log 2>&1 &
SQL=$!
stubs/NewsService/run.sh 14380 > data/news.log 2>&1 &
NEWS=$!
trap 'kill $SQL $NEWS 2>/dev/null' EXIT
for i in $(seq 1 120); do
  grep -q listening data/sqlserver.log 2>/dev/null && grep -q listening data/news.log 2>/dev/null && break
  sleep 0.5
done
export MONO_IOMAP=all http_proxy=http://127.0.0.1:14380
mono WELVONO/bin/Release/WELVONO.exe "$@"

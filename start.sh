#!/usr/bin/env bash
# Builds PROTE, starts the SQL Server stand-in with the schema and the sample data, and starts the
# program under Mono (in Xvfb where no display is set). The stand-in stops when the program ends.
set -eu
cd "$(dirname "$0")"
dotnet build src/PROTE.vbproj -nologo -v q
python3 stubs/sqlserver/tds_server.py --port 14330 src/Database/schema.sql src/Database/data.sql &
server=$!
trap 'kill $server 2>/dev/null' EXIT
for _ in $(seq 50); do (echo >/dev/tcp/localhost/14330) 2>/dev/null && break; sleep 0.2; done
cd src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then MONO_IOMAP=all mono PROTE.exe; else MONO_IOMAP=all xvfb-run -a mono PROTE.exe; fi

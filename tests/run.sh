#!/usr/bin/env bash
# Builds PROTE and its tests, starts the SQL Server stand-in with the schema and the sample data,
# and runs the tests under Mono in Xvfb. Installs Mono, libgdiplus and Xvfb where they are missing.
set -eu
cd "$(dirname "$0")/.."
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || [ ! -e /usr/lib/libgdiplus.so.0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-devel libmono-system-windows-forms4.0-cil \
    libmono-system-data4.0-cil libgdiplus xvfb xauth >/dev/null
fi
dotnet build tests/PROTE.Tests/PROTE.Tests.vbproj -nologo -v q
python3 stubs/sqlserver/tds_server.py --port 14330 src/Database/schema.sql src/Database/data.sql &
server=$!
trap 'kill $server 2>/dev/null' EXIT
for _ in $(seq 50); do (echo >/dev/tcp/localhost/14330) 2>/dev/null && break; sleep 0.2; done
cd tests/PROTE.Tests/bin/Debug/net48
MONO_IOMAP=all timeout 300 xvfb-run -a mono PROTE.Tests.exe "$@"

#!/usr/bin/env bash
# Starts UAUApi as the README says: the SQL Server stand-in on 127.0.0.1:1433 with the product's schema
# (078_TalledexUAURepositorio/src/Schema.sql, kept in out/uau.db), then the web host serving out/UAUApi
# (made by build.sh) on 127.0.0.1:9000. Ctrl-C stops both.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p out
mono stubs/SqlServerStandIn/bin/Release/SqlServerStandIn.exe --port 1433 \
  --schema 078_TalledexUAURepositorio/src/Schema.sql --database out/uau.db > out/sqlserver.log 2>&1 &
banco=$!
trap 'kill $banco 2>/dev/null' EXIT
until grep -q "listening" out/sqlserver.log; do
  kill -0 $banco 2>/dev/null || { cat out/sqlserver.log; exit 1; }
  sleep 0.2
done
mono stubs/WebHost/bin/Release/UauWebHost.exe --address 127.0.0.1 --port 9000 --root out/UAUApi

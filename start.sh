#!/usr/bin/env bash
# Starts UAUApi as the README says: the SQL Server stand-in on 127.0.0.1:1433 with the product's schema
# (078_TalledexUAURepositorio/src/Schema.sql, kept in out/uau.db), the stand-ins of the outside servers the API's
# settings name (README, "Servers that can't be had here"), then the web host serving out/UAUApi (made by build.sh)
# on 127.0.0.1:9000. Ctrl-C stops them all.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p out
servidores=()
trap 'kill ${servidores[*]} 2>/dev/null' EXIT
# iniciar LOG PROGRAM ARGS...: starts a stand-in with mono, its output in out/LOG.log, and waits until it listens.
iniciar() {
  local log="out/$1.log"; shift
  mono "$@" > "$log" 2>&1 &
  servidores+=($!)
  until grep -q "listening" "$log"; do
    kill -0 "${servidores[-1]}" 2>/dev/null || { cat "$log"; exit 1; }
    sleep 0.2
  done
}
iniciar sqlserver stubs/SqlServerStandIn/bin/Release/SqlServerStandIn.exe --port 1433 \
  --schema 078_TalledexUAURepositorio/src/Schema.sql --database out/uau.db
iniciar supportsite stubs/SupportSite/bin/Release/SupportSite.exe --port 9001
iniciar assinaturas stubs/SignatureStandIn/bin/Release/SignatureStandIn.exe --port 9310
iniciar pixbancos stubs/PixBancos/bin/Release/PixBancos.exe --port 9110
iniciar pjbank stubs/PJBank/bin/Release/PJBankStandIn.exe --port 9311
iniciar spcboavista stubs/SpcBoaVista/bin/Release/SpcBoaVistaStandIn.exe --port 9320
mono stubs/WebHost/bin/Release/UauWebHost.exe --address 127.0.0.1 --port 9000 --root out/UAUApi

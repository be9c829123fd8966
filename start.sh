#!/usr/bin/env bash
# Starts UAUApi as the README says: the SQL Server stand-in on 127.0.0.1:1433 with the product's schema
# (src/Talledex.UAU.Repositorio/Schema.sql, kept in out/uau.db), the stand-ins of the outside servers the API's
# settings name (README, "Servers that can't be had here"), then the web host serving out/UAUApi (made by build.sh)
# on 127.0.0.1:9000, with an X display started for it when there is none. Ctrl-C stops them all.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p out/s3 out/correio
servidores=()
trap 'kill ${servidores[*]} 2>/dev/null' EXIT
# iniciar LOG PORT COMMAND...: starts a server, its output in out/LOG.log, and waits until it listens on the port.
iniciar() {
  local log="out/$1.log" porta=$2; shift 2
  "$@" > "$log" 2>&1 &
  servidores+=($!)
  until (echo > "/dev/tcp/127.0.0.1/$porta") 2>/dev/null; do
    kill -0 "${servidores[-1]}" 2>/dev/null || { cat "$log"; exit 1; }
    sleep 0.2
  done
}
# An X display for the site when there is none (display.sh): the contract and mail routes fill RTF in WinForms controls.
. ./display.sh
[ -z "$xvfb_pid" ] || servidores+=($xvfb_pid)
iniciar sqlserver 1433 mono stubs/SqlServerStandIn/bin/Release/SqlServerStandIn.exe --port 1433 \
  --schema src/Talledex.UAU.Repositorio/Schema.sql --database out/uau.db
iniciar supportsite 9001 mono stubs/SupportSite/bin/Release/SupportSite.exe --port 9001
iniciar pixbancos 9110 mono stubs/PixBancos/bin/Release/PixBancos.exe --port 9110
iniciar assinaturas 9310 mono stubs/SignatureStandIn/bin/Release/SignatureStandIn.exe --port 9310
iniciar pjbank 9311 mono stubs/PJBank/bin/Release/PJBankStandIn.exe --port 9311
iniciar spcboavista 9320 mono stubs/SpcBoaVista/bin/Release/SpcBoaVistaStandIn.exe --port 9320
iniciar correio 2525 maildev --smtp 2525 --ip 127.0.0.1 --disable-web --silent --incoming-user smtp \
  --incoming-pass senha-smtp --mail-directory out/correio
# The application server, whose listener stops 30 seconds after it starts: started again each time.
(cd src/ParcelasTempProxy/bin/Release && while :; do mono ParcelasTempProxy.exe; done) > out/parcelastemp.log 2>&1 &
servidores+=($!)
[ -d stubs/S3/node_modules ] || npm ci --prefix stubs/S3 --no-audit --no-fund >/dev/null
iniciar s3 4568 node stubs/S3/S3Server.js 4568 out/s3 anexos
export AWS_ENDPOINT_URL_S3=http://127.0.0.1:4568
mono stubs/WebHost/bin/Release/UauWebHost.exe --address 127.0.0.1 --port 9000 --root out/UAUApi

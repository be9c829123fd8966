#!/usr/bin/env bash
# Builds the whole solution once, then publishes UAUApi to out/UAUApi (Global.asax, Web.config, bin/),
# the folder that xsp4 serves.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Backend.sln -c Release -nologo -v q "-clp:NoSummary;ErrorsOnly" "$@"
site=out/UAUApi
rm -rf "$site"
mkdir -p "$site/bin"
cp src/UAUApi/Global.asax src/UAUApi/Web.config "$site/"
cp -r src/UAUApi/bin/Release/. "$site/bin/"

#!/usr/bin/env bash
# Builds (build.sh), runs every test project under mono with the xunit console runner, and ends
# with one line "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")/.."
bash build.sh
# One X display for the whole run when there is none: the chat ticket's evaluation mail builds its body in a
# WinForms control, and Programs.Tests reuses it.
. ./display.sh
[ -z "$xvfb_pid" ] || trap 'kill "$xvfb_pid" 2>/dev/null && wait "$xvfb_pid" 2>/dev/null || true' EXIT
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
mkdir -p out/tests
status=0
for dll in tests/*/bin/Release/*.Tests.dll; do
  mono "$runner" "$dll" -noappdomain -nocolor -xml "out/tests/$(basename "$dll" .dll).xml" || status=1
done
cat out/tests/*.xml | grep -o '<assembly [^>]*' | awk '
  { match($0, / passed="[0-9]+"/); p += substr($0, RSTART + 9, RLENGTH - 10)
    match($0, / failed="[0-9]+"/); f += substr($0, RSTART + 9, RLENGTH - 10) }
  END { printf "%d passed, %d failed\n", p, f }'
exit $status

#!/usr/bin/env bash
# Builds the stand-ins (stubs/) and every program, then runs all tests under Mono; the last line is
# "N passed, N failed". The forms need an X display: without DISPLAY it runs under xvfb-run.
set -euo pipefail
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" "$0" "$@"; fi
make -s -C stubs
dotnet build -nologo -v q ACR122UPrograms.sln
(cd 003_ACR122UTool/src/Help && chmcmd-3.2.2 ACR122UTool.hhp >/dev/null)

packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner=$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
export LD_LIBRARY_PATH="$PWD/stubs/lib${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}" MONO_IOMAP=all \
    FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
WINSCARD_FIELD=$(mktemp -d)
mkdir -p "$WINSCARD_FIELD/air"
# the cinema_data login that db/setup.sh made
export WINSCARD_FIELD CINEMA_DB_USER=${CINEMA_DB_USER:-cinema} CINEMA_DB_PASSWORD=${CINEMA_DB_PASSWORD:-cinema}
log=$(mktemp)
# the programs load Images\Part\x from the working folder: under Mono only a file named so,
# backslashes and all, is found
for f in 00*/src/Images/*/*; do
    cp "$f" "tests/NFCPrograms.Tests/bin/Debug/$(echo "${f#*/src/}" | tr / '\\')"
done
runs=0
for tests in tests/*/bin/Debug/*.Tests.dll; do
    runs=$((runs + 1))
    (cd "$(dirname "$tests")" && mono "$runner" "$(basename "$tests")" -parallel none) 2>&1 | tee -a "$log" || true
done
rm -rf "$WINSCARD_FIELD"
# xunit's summary lines read "Total: N, Errors: N, Failed: N, Skipped: N"
read -r total errors failed < <(sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' "$log" |
    awk '{t += $1; e += $2; f += $3} END {print t + 0, e + 0, f + 0}')
# a run that ended without its summary line counts as one failure
summaries=$(grep -c 'Total: [0-9]*, Errors:' "$log" || true)
failed=$((failed + errors + runs - summaries))
rm -f "$log"
echo "$((total - failed < 0 ? 0 : total - failed)) passed, $failed failed"
[ "$total" -gt 0 ] && [ "$failed" -eq 0 ]

#!/usr/bin/env bash
# Builds the program and its tests, starts the stand-ins the tests use (the SMTP server of stubs/
# and a pty port for the MCU), and runs the tests under Mono and Xvfb.
set -eu
cd "$(dirname "$0")/.."
dotnet build src/Slip21baka.vbproj -nologo -v q
dotnet build tests/Slip21Tests.vbproj -nologo -v q
(cd stubs && npm install --no-audit --no-fund --silent)

export SLIP21_SMTP_PORT=2525 SLIP21_SMTP_LOG=$(mktemp) SLIP21_MCU_PORT=/dev/ttyUSB1
node stubs/smtp-server.js $SLIP21_SMTP_PORT > "$SLIP21_SMTP_LOG" 2>&1 &
smtp=$!
bash stubs/serial-pty.sh start $SLIP21_MCU_PORT > /dev/null
trap 'kill $smtp 2> /dev/null; bash stubs/serial-pty.sh stop $SLIP21_MCU_PORT' EXIT
for _ in $(seq 100); do grep -q "SMTP stand-in on" "$SLIP21_SMTP_LOG" && break; sleep 0.2; done

runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
out=$(mktemp)
rc=0
set -o pipefail
MONO_IOMAP=all xvfb-run -a env LD_PRELOAD=/tmp/slip21-ptyshim.so \
    mono "$runner" tests/bin/Debug/net48/Slip21Tests.dll -parallel none -noappdomain 2>&1 | tee "$out" || rc=$?
read -r total failed < <(sed -n 's/.*Total: \([0-9]*\), Errors: [0-9]*, Failed: \([0-9]*\).*/\1 \2/p' "$out")
echo "$((total - failed)) passed, $failed failed"
exit $rc

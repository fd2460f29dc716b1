#!/usr/bin/env bash
# Installs what is missing (mono-complete, xvfb, xauth, and fonts-liberation, whose Liberation Sans
# has the metrics of the forms' Arial), builds the program and its stand-ins into out/, starts the
# HamCall stand-in and points the program's lookup address at it, then:
#   ./run.sh start   runs the program on $DISPLAY
#   ./run.sh test    runs the tests under xvfb-run and ends with "N passed, N failed"
set -euo pipefail
cd "$(dirname "$0")"
missing=$(for p in mono-complete xvfb xauth fonts-liberation; do dpkg -s $p >/dev/null 2>&1 || echo $p; done)
if [ -n "$missing" ]; then
    apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
OUT=$PWD/out
PORT=${HAMCALL_PORT:-8077}
export HAMCALL_URL=http://127.0.0.1:$PORT/call
build() { dotnet build -nologo -v q -clp:ErrorsOnly "$@"; }
build src -o "$OUT/app"
build stubs/Logger32 -o "$OUT/stubs"
build stubs/WebBrowser -o "$OUT/stubs"
build stubs/HamCall -o "$OUT/hamcall"
gcc -shared -fPIC $(pkg-config --cflags mono-2) stubs/user32/user32.c -o "$OUT/stubs/libuser32.so"
sed -i "s|<value>https://hamcall.net/call</value>|<value>$HAMCALL_URL</value>|" "$OUT/app/LookupHamCall.exe.config"
export LD_LIBRARY_PATH="$OUT/stubs" MONO_PATH="$OUT/stubs" MONO_BROWSER_ENGINE=webkit

mono "$OUT/hamcall/HamCall.exe" "$PORT" &
HAMCALL=$!
trap 'kill $HAMCALL 2>/dev/null || true' EXIT

case "${1:-start}" in
start)
    mono "$OUT/app/LookupHamCall.exe" ;;
test)
    build tests -o "$OUT/tests"
    RUNNER=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
    # the program saves its settings under HOME: a fresh one keeps the user's apart
    HOME=$(mktemp -d) xvfb-run -a -s "-screen 0 1024x768x24" mono "$RUNNER" "$OUT/tests/LookupHamCall.Tests.dll" \
        | tee "$OUT/tests.log" || true
    read -r total failed skipped < <(sed -n 's/.*Total: \([0-9]*\), Errors: [0-9]*, Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3/p' "$OUT/tests.log") || true
    echo "$(( ${total:-0} - ${failed:-0} - ${skipped:-0} )) passed, ${failed:-1} failed"
    [ "${total:-0}" -gt 0 ] && [ "${failed:-1}" = 0 ] ;;
esac

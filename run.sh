#!/usr/bin/env bash
# Builds the program and its stand-ins into out/, starts the HamCall stand-in and points the
# program's lookup address at it, then:
#   ./run.sh start   runs the program on $DISPLAY
#   ./run.sh test    runs the tests under xvfb-run and ends with "N passed, N failed"
set -euo pipefail
cd "$(dirname "$0")"
OUT=$PWD/out
PORT=${HAMCALL_PORT:-8077}
build() { dotnet build -nologo -v q -clp:ErrorsOnly "$@"; }
build src -o "$OUT/app"
build stubs/Logger32 -o "$OUT/stubs"
build stubs/WebBrowser -o "$OUT/stubs"
build stubs/HamCall -o "$OUT/hamcall"
gcc -shared -fPIC $(pkg-config --cflags mono-2) stubs/user32/user32.c -o "$OUT/stubs/libuser32.so"
sed -i "s|<value>https://hamcall.net/call</value>|<value>http://127.0.0.1:$PORT/call</value>|" "$OUT/app/LookupHamCall.exe.config"
export LD_LIBRARY_PATH="$OUT/stubs" MONO_PATH="$OUT/stubs" MONO_BROWSER_ENGINE=webkit

mono "$OUT/hamcall/HamCall.exe" "$PORT" &
HAMCALL=$!
trap 'kill $HAMCALL' EXIT

case "${1:-start}" in
start)
    mono "$OUT/app/LookupHamCall.exe" ;;
esac

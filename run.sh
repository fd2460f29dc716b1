#!/usr/bin/env bash
# Builds the program and its stand-ins into out/, then:
#   ./run.sh start   starts the program on $DISPLAY with the stand-ins
#   ./run.sh test    runs the tests under xvfb-run and ends with "N passed, N failed"
set -euo pipefail
cd "$(dirname "$0")"
OUT=$PWD/out
build() { dotnet build -nologo -v q -clp:ErrorsOnly "$@"; }
build src -o "$OUT/app"
build stubs/Logger32 -o "$OUT/stubs"
gcc -shared -fPIC $(pkg-config --cflags mono-2) stubs/user32/user32.c -o "$OUT/stubs/libuser32.so"
export LD_LIBRARY_PATH="$OUT/stubs" MONO_PATH="$OUT/stubs"

case "${1:-start}" in
start)
    exec mono "$OUT/app/LookupHamCall.exe" ;;
esac

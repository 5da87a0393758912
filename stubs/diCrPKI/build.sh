#!/usr/bin/env bash
# Builds the diCrPKI stand-in (libdiCrPKI.so) into the directory given (the one holding WelveTor.exe).
set -e
out=${1:?directorio de WelveTor.exe}
src=$(dirname "$0")/diCrPKI.c
[ "$out/libdiCrPKI.so" -nt "$src" ] || gcc -shared -fPIC -O2 -o "$out/libdiCrPKI.so" "$src" -lcrypto

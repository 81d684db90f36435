#!/usr/bin/env bash
# The sec_DB.dll stand-in: builds libsec_DB.so from sec_DB.c when it is missing or older than its source.
# SyteVel.exe.config maps sec_DB.dll to libsec_DB.so; stubs/env.sh puts this folder on LD_LIBRARY_PATH.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
if [ ! -f "$here/libsec_DB.so" ] || [ "$here/sec_DB.c" -nt "$here/libsec_DB.so" ]; then
  gcc -shared -fPIC -O2 -Wall -o "$here/libsec_DB.so" "$here/sec_DB.c"
fi

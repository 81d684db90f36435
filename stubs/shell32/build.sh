#!/usr/bin/env bash
# The shell32.dll stand-in: builds libshell32.so from shell32.c when it is missing or older than its source.
# SyteVel.exe.config maps shell32.dll to libshell32.so; stubs/env.sh puts this folder on LD_LIBRARY_PATH.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
[ -f "$here/libshell32.so" ] && [ ! "$here/shell32.c" -nt "$here/libshell32.so" ] || gcc -shared -fPIC -O2 -Wall -o "$here/libshell32.so" "$here/shell32.c"

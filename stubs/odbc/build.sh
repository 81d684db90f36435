#!/usr/bin/env bash
# The database stand-in: builds libopposhim.so (shim.c, an ODBC driver over Debian's SQLite ODBC driver
# that rewrites the Access SQL) and writes the unixODBC files odbcinst.ini (driver "OPP SQLite shim")
# and odbc.ini (DSN OPP over it, on the file $OPP_DB) into .db/. Rebuilds only when something changed.
set -e
here="$(cd "$(dirname "$0")" && pwd)"; root="$(cd "$here/../.." && pwd)"
drv="/usr/lib/$(gcc -print-multiarch)/odbc"
so="$here/libopposhim.so"
if [ ! -f "$so" ] || [ "$here/shim.c" -nt "$so" ]; then
  gcc -shared -fPIC -O2 -Wall -o "$so" "$here/shim.c" -Wl,--no-as-needed -L"$drv" -l:libsqlite3odbc.so -l:libsqlite3.so.0 -ldl -Wl,-rpath,"$drv"
fi
db="${OPP_DB:-$root/.db/OPP.sqlite}"
mkdir -p "$root/.db"
printf '[OPP SQLite shim]\nDescription=SQLite ODBC driver with Access SQL rewriting\nDriver=%s\n' "$so" > "$root/.db/odbcinst.ini.new"
printf '[OPP]\nDriver=OPP SQLite shim\nDatabase=%s\n' "$db" > "$root/.db/odbc.ini.new"
for f in odbcinst.ini odbc.ini; do
  cmp -s "$root/.db/$f.new" "$root/.db/$f" && rm "$root/.db/$f.new" || mv "$root/.db/$f.new" "$root/.db/$f"
done

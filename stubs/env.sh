# Sourced by test.sh and the README's start commands: the environment that the programs run in here.
# Builds the native stand-ins and sets the variables that point the programs at them.
STUBS="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
# The database (stubs/odbc): DSN OPP is the SQLite file $OPP_DB, made from $OPP_SCHEMA at the first connect when missing.
export OPP_DB="${OPP_DB:-$(dirname "$STUBS")/.db/OPP.sqlite}" OPP_SCHEMA="$(dirname "$STUBS")/002_SyteVel/db/schema.sql"
export ODBCSYSINI="$(dirname "$STUBS")/.db" ODBCINI="$(dirname "$STUBS")/.db/odbc.ini"
for b in "$STUBS"/*/build.sh; do [ -f "$b" ] && bash "$b"; done
export LD_LIBRARY_PATH="$STUBS/sec_DB:$STUBS/shell32${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all
# The fonts that the forms name (stubs/fonts.conf).
export FONTCONFIG_FILE="$STUBS/fonts.conf"
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 1; }
fi

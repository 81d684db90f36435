# Sourced by test.sh and the README's start commands: the environment that the programs run in here.
# Builds the native stand-ins and sets the variables that point the programs at them.
STUBS="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
for b in "$STUBS"/*/build.sh; do [ -f "$b" ] && bash "$b"; done
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 1; }
fi

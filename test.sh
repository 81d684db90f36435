#!/usr/bin/env bash
# Builds every part and runs every part's tests under Mono and Xvfb; ends with "N passed, N failed".
set -u
cd "$(dirname "$0")"
source stubs/env.sh
dotnet build OPP.slnx -v q -nologo || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0
# A fresh home for the test runs: Mono's file dialogs remember their last folder in ~/.mono.
home=$(mktemp -d)
for dll in $(ls 00*/tests/bin/Debug/net48/*.Tests.dll); do
  # A run that Mono ends before its summary (a crash of its Windows Forms, not a failed test) is run once more.
  for try in 1 2; do
    out=$(cd "$(dirname "$dll")" && HOME="$home" timeout -k 30 900 mono "$runner" "$(basename "$dll")" -parallel none -noappdomain 2>&1)
    echo "$out"
    line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" | tail -1)
    [ -n "$line" ] && break
  done
  if [ -z "$line" ]; then failed=$((failed+1)); echo "$dll: no result (timed out or crashed)"; continue; fi
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed+t-f-s)); failed=$((failed+f+e))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]

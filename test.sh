#!/usr/bin/env bash
# Builds every part and runs all the tests under Mono (a virtual X display for the forms).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build TelriVel.sln -c Release -nologo -v minimal
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0; failed=0
for dll in tests/*/bin/Release/*.Tests.dll; do
  # A modal window nobody answers would block a run for good: after 15 minutes it is ended and counted failed.
  rc=0; out=$(timeout -k 10 900 xvfb-run -a mono "$runner" "$dll" -noshadow 2>&1) || rc=$?
  [ $rc -ne 124 ] && [ $rc -ne 137 ] || out="$out"$'\n'"$dll timed out after 15 minutes"
  echo "$out"
  line=$(echo "$out" | grep -E 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+' | tail -1)
  [ -n "$line" ] || { echo "no result from $dll"; failed=$((failed + 1)); continue; }
  read -r total errors fails skipped < <(echo "$line" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/')
  passed=$((passed + total - fails - skipped)); failed=$((failed + fails + errors))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]

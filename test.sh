#!/usr/bin/env bash
# Builds every project of the solution, then runs every test assembly under Mono (inside Xvfb for the GUI tests).
# Prints "N passed, N failed" last; exits 1 when the build or a test fails.
set -u
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"; fi
export MONO_IOMAP=all
dotnet build DalbeTra.slnx -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0
for proj in */tests/*.Tests.*proj; do
  name=$(grep -oP '(?<=<AssemblyName>)[^<]+' "$proj" || basename "${proj%.*}")
  dll=$(dirname "$proj")/bin/Debug/net48/$name.dll
  grep -q "$proj" <(sed 's#\\#/#g' DalbeTra.slnx) || continue
  # No test domain: Mono's domain unload aborts its timer thread mid-sort when HTTP timers are live, and xunit's
  # handler of the error that follows deadlocks the unload before the summary.
  out=$(cd "$(dirname "$dll")" && timeout 600 mono "$runner" "$(basename "$dll")" -noshadow -appdomains denied 2>&1)
  echo "$out" | grep -vE "^\s+at |^\s*$" | tail -40
  line=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" | tail -1)
  if [ -z "$line" ]; then failed=$((failed+1)); echo "!! $dll did not finish"; continue; fi
  read -r t e f s <<<"$(echo "$line" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/')"
  passed=$((passed+t-e-f-s)); failed=$((failed+e+f))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]

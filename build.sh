#!/usr/bin/env bash
# Builds every project of All.sln (dotnet SDK, net48) and runs every test assembly under Mono.
# Usage: bash build.sh
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build All.sln -nologo -v q -clp:ErrorsOnly || exit 1
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
run() { if [ -n "${DISPLAY:-}" ]; then mono "$@"; else xvfb-run -a mono "$@"; fi; }
rc=0; passed=0; failed=0
for dll in $(find . -path '*Tests*/bin/*' -name '*Tests.dll' -not -path '*/obj/*' | sort); do
  out=$(run "$runner" "$dll" -noshadow 2>&1); r=$?
  echo "$out"
  [ $r -eq 0 ] || rc=1
  sum=$(echo "$out" | grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' | tail -1)
  if [ -z "$sum" ]; then rc=1; continue; fi
  t=$(echo "$sum" | sed -E 's/Total: ([0-9]+).*/\1/'); e=$(echo "$sum" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$sum" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); s=$(echo "$sum" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
done
echo "$passed passed, $failed failed"
[ $failed -eq 0 ] || rc=1
exit $rc

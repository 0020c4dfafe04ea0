#!/usr/bin/env bash
# Builds the solution and runs every test project; the last line reads "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
# A Mono registry (HKLM) of this run's own: the fixtures point it at their SQL stand-ins, and runs at once must not share it.
export MONO_REGISTRY_PATH=$(mktemp -d)
dotnet build SelbeNor.sln -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0; log=$(mktemp)
for dll in tests/*/bin/Debug/net48/*Tests.dll; do
  [ "$(basename "$dll" .dll)" = "$(basename "$(dirname "$(dirname "$(dirname "$(dirname "$dll")")")")")" ] || continue
  timeout 1800 xvfb-run -a mono "$runner" "$dll" -noshadow -verbose > "$log" 2>&1; grep -vE "\[(STARTING|FINISHED)\]" "$log"
  line=$(grep -E "Total: [0-9]+" "$log" | tail -1)
  # Mono may crash unloading the test domain after every test has finished, losing the summary:
  # the run is then counted from its own per-test lines.
  if [ -z "$line" ] && grep -qE "^ +Finished: " "$log"; then
    line="Total: $(grep -c "\[FINISHED\]" "$log"), Errors: 0, Failed: $(grep -c "\[FAIL\]" "$log"), Skipped: $(grep -c "\[SKIP\]" "$log"),"
  fi
  t=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); e=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
  f=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); s=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
  [ -n "$line" ] || { t=0; e=1; f=0; s=0; }
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
done
for proj in tests/*/*.csproj; do
  grep -q "<TargetFramework>net10.0</TargetFramework>" "$proj" || continue
  timeout 1200 dotnet test "$proj" --no-build -nologo > "$log" 2>&1; cat "$log"
  p=$(grep -oE "Passed: +[0-9]+" "$log" | tail -1 | grep -oE "[0-9]+"); f=$(grep -oE "Failed: +[0-9]+" "$log" | tail -1 | grep -oE "[0-9]+")
  [ -n "$p$f" ] || f=1
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0}))
done
rm -rf "$log" "$MONO_REGISTRY_PATH"
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]

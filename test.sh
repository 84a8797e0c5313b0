#!/usr/bin/env bash
# Builds Court.sln and runs every test assembly under Mono; ends with one line "N passed, N failed".
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
export DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1
if ! dotnet build Court.sln -c Release -nologo -v q -clp:ErrorsOnly; then
  echo "build failed"
  echo "0 passed, 1 failed"
  exit 1
fi
runner="$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48)/xunit.console.exe"
passed=0; failed=0; status=0
for dll in tests/*/bin/Release/*.Tests.dll; do
  [ -f "$dll" ] || continue
  dir="$(dirname "$dll")"; name="$(basename "$dll")"
  xml="$(mktemp -u)"
  # Mono can hang while unloading a finished test domain (its timer thread is aborted mid-sort),
  # or die in a WCF listener thread after a host is aborted: a runner stopped after 300 s, or one
  # that ended without writing its results, is run once more.
  for try in 1 2; do
    rm -f "$xml"
    (cd "$dir" && timeout -k 10 300 mono "$runner" "$name" -noshadow -nologo -xml "$xml"); rc=$?
    if [ "$rc" -eq 124 ] || [ "$rc" -eq 137 ]; then echo "$name: the runner did not end within 300 s"
    elif [ ! -s "$xml" ]; then echo "$name: the runner ended ($rc) without writing its results"
    else break; fi
  done
  [ "$rc" -eq 0 ] || status=1
  p=$(grep -o 'passed="[0-9]*"' "$xml" 2>/dev/null | head -1 | tr -dc 0-9); f=$(grep -o 'failed="[0-9]*"' "$xml" 2>/dev/null | head -1 | tr -dc 0-9)
  e=$(grep -o 'errors="[0-9]*"' "$xml" 2>/dev/null | head -1 | tr -dc 0-9)
  [ -n "$p" ] || { f=1; p=0; }
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0} + ${e:-0}))
  rm -f "$xml"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$status" -eq 0 ]

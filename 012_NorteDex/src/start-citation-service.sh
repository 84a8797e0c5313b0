#!/bin/sh
# Starts "FENRIZA Citation Service" (NorteDex.exe) under mono-service, next to this script in the build output.
# Usage: start-citation-service.sh [serviceName] [mode] [settingGroup] [intervalMs]
#   defaults: "Citation Service" Test COUNTY 10000. The service reads its settings from tblServiceSetting
#   through the SQL connection seeded into Mono's registry first (HKLM\SOFTWARE\CyvoTra\Benchmark Services,
#   see seed-registry.csx: COURT_SQL_SERVER defaults to 127.0.0.1, COURT_SQL_PASSWORD must be set).
# Stop it with: kill $(cat "$LOCK")
cd "$(dirname "$0")" || exit 1
export MONO_IOMAP=all
# the service turns on its event log from its command line: keep it in a file beside the service
export MONO_EVENTLOG_TYPE="local:$(pwd)/eventlog"
SEED_SUBKEY="Benchmark Services" SEED_MODE="${2:-Test}" csharp -r:FENRIZA.AppServices.dll seed-registry.csx || exit 1
LOCK="${LOCK:-/tmp/fenriza-citation-service.lock}"
# mono-service (the Mono service host) in the background; its /usr/bin wrapper splits arguments with spaces
# ("Citation Service"), so its host program is started directly, the way the wrapper starts it
MONO_SERVICE="${MONO_SERVICE:-/usr/lib/mono/4.5/mono-service.exe}"
nohup mono "$MONO_SERVICE" -l:"$LOCK" -d:"$(pwd)" NorteDex.exe "${1:-Citation Service}" "${2:-Test}" "${3:-COUNTY}" "${4:-10000}" 0 </dev/null >>service.log 2>&1 &
echo "started: lock file $LOCK, output in $(pwd)/service.log"

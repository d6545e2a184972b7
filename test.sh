#!/usr/bin/env bash
# Builds the solution and runs the tests under Mono (extra arguments go to dotnet test, e.g. --filter), starting the stand-ins the tests need on
# this machine and stopping them again (README: "Build and test").
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Enterprise.sln -nologo -v:q || exit 1

# One run at a time on this machine: the web-service stand-in's port is fixed by the settings.
exec 9>/tmp/enterprise-test.lock
flock 9

port_busy() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
pids=()
dirs=()
stop_standins() {
  for p in "${pids[@]}"; do kill "$p" 2>/dev/null; wait "$p" 2>/dev/null; done
  rm -rf "${dirs[@]}"
}
trap stop_standins EXIT

# SQL Server stand-in (stubs/SqlServer) on 127.0.0.1, on a fresh data folder.
# Port 14330 unless SQL_STANDIN_PORT says otherwise; when another run holds it, the next free one.
if [ -z "${SQL_STANDIN_PORT:-}" ]; then
  SQL_STANDIN_PORT=14330
  while port_busy "$SQL_STANDIN_PORT"; do SQL_STANDIN_PORT=$((SQL_STANDIN_PORT + 1)); done
fi
export SQL_STANDIN_PORT
sqldata=$(mktemp -d)
dirs+=("$sqldata")
mono stubs/SqlServer/bin/Debug/net48/SqlServer.StandIn.exe "$SQL_STANDIN_PORT" "$sqldata" >"$sqldata/stand-in.log" 2>&1 &
sqlpid=$!
pids+=("$sqlpid")
for _ in $(seq 1 100); do
  if ! kill -0 "$sqlpid" 2>/dev/null; then cat "$sqldata/stand-in.log"; echo "SQL Server stand-in did not start"; exit 1; fi
  port_busy "$SQL_STANDIN_PORT" && break
  sleep 0.2
done

# Web-service stand-in (stubs/WebServices): 127.0.0.1:18080, on a fresh copy of its sample data.
ws_data=$(mktemp -d)
dirs+=("$ws_data")
cp -r stubs/WebServices/data/. "$ws_data"/
export WEB_STANDIN_DATA="$ws_data"
mono stubs/WebServices/bin/Debug/net48/WebServicesStandIn.exe 18080 "$ws_data" >"$ws_data/stand-in.log" 2>&1 &
pids+=("$!")
for _ in $(seq 50); do
  grep -q "listening" "$ws_data/stand-in.log" 2>/dev/null && break
  sleep 0.2
done

log=$(mktemp)
dirs+=("$log")
xvfb-run -a dotnet test Enterprise.sln --no-build -nologo "$@" 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
summary=$(grep -E "(Passed|Failed)! +- +Failed: +[0-9]+, Passed: +[0-9]+" "$log" | tail -1)
if [ -n "$summary" ]; then
  failed=$(sed -E 's/.*Failed: +([0-9]+),.*/\1/' <<<"$summary")
  passed=$(sed -E 's/.*Passed: +([0-9]+),.*/\1/' <<<"$summary")
  echo "$passed passed, $failed failed"
fi
exit "$rc"

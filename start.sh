#!/usr/bin/env bash
# Starts the CHK_NET program (006, Chk_NETWinForms.exe) under Mono on this machine's stand-ins
# (README: "Start the CHK_NET program"): the web-service stand-in on 127.0.0.1:18080 and the SQL
# Server stand-in on 127.0.0.1:14330 (or the next free port, or SQL_STANDIN_PORT), each on a fresh copy of its data, stopped again when the
# program ends. Needs an X display (DISPLAY, or run it under xvfb-run).
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build 006_LORVAVEXMINETRAWinFormsChkNet/src/LORVAVEXMINETRAWinFormsChkNet.vbproj -nologo -v:q || exit 1
dotnet build stubs/WebServices/WebServices.vbproj -nologo -v:q || exit 1
dotnet build stubs/SqlServer/SqlServer.vbproj -nologo -v:q || exit 1

# One run at a time on this machine: the web-service stand-in's port is fixed by the settings, and
# test.sh takes the same lock.
exec 9>/tmp/enterprise-test.lock
flock 9

port_busy() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
if [ -z "${SQL_STANDIN_PORT:-}" ]; then
  SQL_STANDIN_PORT=14330
  while port_busy "$SQL_STANDIN_PORT"; do SQL_STANDIN_PORT=$((SQL_STANDIN_PORT + 1)); done
fi
export SQL_STANDIN_PORT

pids=()
dirs=()
stop_standins() {
  for p in "${pids[@]}"; do kill "$p" 2>/dev/null; wait "$p" 2>/dev/null; done
  rm -rf "${dirs[@]}"
}
trap stop_standins EXIT

sqldata=$(mktemp -d); dirs+=("$sqldata")
mono stubs/SqlServer/bin/Debug/net48/SqlServer.StandIn.exe "$SQL_STANDIN_PORT" "$sqldata" >"$sqldata/stand-in.log" 2>&1 &
pids+=("$!")
ws_data=$(mktemp -d); dirs+=("$ws_data")
cp -r stubs/WebServices/data/. "$ws_data"/
mono stubs/WebServices/bin/Debug/net48/WebServicesStandIn.exe 18080 "$ws_data" >"$ws_data/stand-in.log" 2>&1 &
pids+=("$!")
for _ in $(seq 50); do
  grep -q "listening" "$ws_data/stand-in.log" 2>/dev/null && break
  sleep 0.2
done

cd 006_LORVAVEXMINETRAWinFormsChkNet/src/bin/Debug/net48
mono Chk_NETWinForms.exe "$@"

#!/usr/bin/env bash
# Builds the solution and runs every test under Mono, starting the stand-ins the tests need on
# this machine and stopping them again (README: "Build and test").
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Enterprise.sln -nologo -v:q || exit 1
# --- web-service stand-in (stubs/WebServices): 127.0.0.1:18080, on a fresh copy of its sample data ---
ws_data=$(mktemp -d)
cp -r stubs/WebServices/data/. "$ws_data"/
mono stubs/WebServices/bin/Debug/net48/WebServicesStandIn.exe 18080 "$ws_data" >"$ws_data/stand-in.log" 2>&1 &
ws_pid=$!
for _ in $(seq 50); do
  grep -q "listening" "$ws_data/stand-in.log" 2>/dev/null && break
  sleep 0.2
done
# --- end of web-service stand-in start ---
log=$(mktemp)
xvfb-run -a dotnet test Enterprise.sln --no-build -nologo 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
summary=$(grep -E "(Passed|Failed)! +- +Failed: +[0-9]+, Passed: +[0-9]+" "$log" | tail -1)
if [ -n "$summary" ]; then
  failed=$(sed -E 's/.*Failed: +([0-9]+),.*/\1/' <<<"$summary")
  passed=$(sed -E 's/.*Passed: +([0-9]+),.*/\1/' <<<"$summary")
  echo "$passed passed, $failed failed"
fi
rm -f "$log"
# --- web-service stand-in stop ---
kill "$ws_pid" 2>/dev/null; wait "$ws_pid" 2>/dev/null
rm -rf "$ws_data"
# --- end of web-service stand-in stop ---
exit "$rc"

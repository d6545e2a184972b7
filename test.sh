#!/usr/bin/env bash
# Builds the solution and runs every test under Mono, starting the stand-ins the tests need on
# this machine and stopping them again (README: "Build and test").
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Enterprise.sln -nologo -v:q || exit 1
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
exit "$rc"

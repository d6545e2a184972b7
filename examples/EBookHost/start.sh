#!/usr/bin/env bash
# Starts the example host of the eBook library (README: "Example: a host of the eBook library"):
# builds it, starts the SQL Server stand-in on 127.0.0.1:14330 (App.config's server) over a data
# folder kept beside the program, runs EBookHost.exe under Mono and stops the stand-in when it ends.
# Needs an X display with a window manager (the capture window loads its book when first activated).
set -uo pipefail
cd "$(dirname "$0")"
dotnet build EBookHost.vbproj -nologo -v:q && dotnet build ../../stubs/SqlServer/SqlServer.vbproj -nologo -v:q || exit 1
exec 9>/tmp/enterprise-test.lock && flock 9   # one run at a time, as test.sh and start.sh
mkdir -p bin/Debug/net48/sqldata
mono ../../stubs/SqlServer/bin/Debug/net48/SqlServer.StandIn.exe 14330 bin/Debug/net48/sqldata >bin/Debug/net48/sqldata/stand-in.log 2>&1 &
trap "kill $!" EXIT
for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null && break; sleep 0.2; done
cd bin/Debug/net48 && MONO_IOMAP=all mono EBookHost.exe

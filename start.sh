#!/usr/bin/env bash
# Builds everything and starts the program under Mono (on the desktop's X display), after starting
# the stand-ins from stubs/: the SQL Server stand-in keeps its database in stubs/SqlServer/OnPoint.db,
# made with the sample data on the first start. Needs an X display: on a machine with none, run it
# as `xvfb-run -a bash start.sh`.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build RalneMex.slnx -nologo -v q
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll stubs/SqlServer/OnPoint.db src/OnPoint.sql stubs/SqlServer/sample.sql &
pids+=($!)
export MONO_IOMAP=all
mono src/bin/Debug/net48/RalneMex.exe

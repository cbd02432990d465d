#!/usr/bin/env bash
# Builds everything and starts the program under Mono (on the desktop's X display), after starting
# the stand-ins from stubs/: the SQL Server stand-in keeps its database in stubs/SqlServer/OnPoint.db,
# made with the sample data on the first start; the label printer writes each label it gets to
# stubs/LabelPrinter/label.txt; the catalog's host name is mapped to this machine in /etc/hosts.
# Needs an X display: on a machine with none, run it as `xvfb-run -a bash start.sh`.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build RalneMex.slnx -nologo -v q
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll stubs/SqlServer/OnPoint.db src/OnPoint.sql stubs/SqlServer/sample.sql &
pids+=($!)
dotnet stubs/LabelPrinter/bin/Debug/net10.0/LabelPrinter.dll stubs/LabelPrinter/label.txt &
pids+=($!)
dotnet stubs/Catalog/bin/Debug/net10.0/Catalog.dll stubs/Catalog/catalog.txt &
pids+=($!)
grep -q "www.productcatalog.example" /etc/hosts || echo "127.0.0.1 www.productcatalog.example" >> /etc/hosts
export MONO_IOMAP=all
mono src/bin/Debug/net48/RalneMex.exe

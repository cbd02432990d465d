#!/usr/bin/env bash
# Builds everything and runs all tests under Mono, on an X display of its own (Xvfb with a window
# manager, so that forms are activated), with the stand-ins the tests need started first and
# stopped after. The SQL Server stand-in gets a new database with the sample data each run; the
# catalog's host name is mapped to this machine in /etc/hosts.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build RalneMex.slnx -nologo -v q
display=90
while [ -e "/tmp/.X$display-lock" ]; do display=$((display + 1)); done
export DISPLAY=":$display"
work=$(mktemp -d)
pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true; rm -rf "$work"' EXIT
Xvfb "$DISPLAY" -screen 0 800x600x24 -ac -nolisten tcp >/dev/null 2>&1 &
pids+=($!)
sleep 1
matchbox-window-manager -use_titlebar no >/dev/null 2>&1 &
pids+=($!)
dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll "$work/OnPoint.db" src/OnPoint.sql stubs/SqlServer/sample.sql > "$work/sqlserver.log" 2>&1 &
pids+=($!)
export PRINTED_LABEL="$work/label.txt"
dotnet stubs/LabelPrinter/bin/Debug/net10.0/LabelPrinter.dll "$PRINTED_LABEL" > "$work/printer.log" 2>&1 &
pids+=($!)
dotnet stubs/Catalog/bin/Debug/net10.0/Catalog.dll stubs/Catalog/catalog.txt > "$work/catalog.log" 2>&1 &
pids+=($!)
grep -q "www.productcatalog.example" /etc/hosts || echo "127.0.0.1 www.productcatalog.example" >> /etc/hosts
for log in sqlserver printer catalog; do
  for _ in $(seq 50); do grep -q "stand-in on" "$work/$log.log" && break; sleep 0.2; done
  grep -q "stand-in on" "$work/$log.log" || { cat "$work/$log.log"; exit 1; }
done
dotnet test RalneMex.slnx --no-build -nologo

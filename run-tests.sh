#!/usr/bin/env bash
# Builds everything and runs all tests under Mono, on an X display of its own (Xvfb), with the
# stand-ins the tests need started first and stopped after.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
display=90
while [ -e "/tmp/.X$display-lock" ]; do display=$((display + 1)); done
Xvfb ":$display" -screen 0 800x600x24 -ac -nolisten tcp >/dev/null 2>&1 &
pids=($!)
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
export DISPLAY=":$display"
dotnet build RalneMex.slnx -nologo -v q
dotnet test RalneMex.slnx --no-build -nologo

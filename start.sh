#!/usr/bin/env bash
# Builds the program and starts it under Mono, after starting the stand-ins from stubs/.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/RalneMex.vbproj -nologo -v q
export MONO_IOMAP=all
exec mono src/bin/Debug/net48/RalneMex.exe

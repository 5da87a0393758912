#!/usr/bin/env bash
# Starts MariaDB and the SQL Server stand-in, builds WelveTor and runs it under Mono (xvfb-run without a display).
set -euo pipefail
cd "$(dirname "$0")/.."
source scripts/entorno.sh
bash stubs/SqlServer/start.sh
bash stubs/Utilerias/start.sh
dotnet build WelveTor/src/WelveTor.vbproj -nologo -v q
bash stubs/diCrPKI/build.sh WelveTor/src/bin/Debug/net48
cd WelveTor/src/bin/Debug/net48
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a mono WelveTor.exe; else exec mono WelveTor.exe; fi

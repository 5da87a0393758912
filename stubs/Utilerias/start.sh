#!/usr/bin/env bash
# Stands in for the stamping provider's Utilerias web service: builds (once) and starts UtileriasStandIn in the background.
# Settings (environment): UTILERIAS_STUB_PORT (8089, as in WelveTor/src/App.config), SF_STUB_DIR (the stamping
# stand-in's folder, default /tmp/SfConectorStub), UTILSTUB_DATA (/tmp/utilstub: build log, log, pid).
set -euo pipefail
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
DATA="${UTILSTUB_DATA:-/tmp/utilstub}"; PORT="${UTILERIAS_STUB_PORT:-8089}"
DLL="$HERE/bin/Release/net10.0/UtileriasStandIn.dll"
mkdir -p "$DATA"
up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
if ! up "$PORT"; then
  if [ ! -f "$DLL" ] || [ -n "$(find "$HERE" -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer "$DLL")" ]; then (cd "$HERE" && dotnet build -c Release -nologo -v q >"$DATA/build.log" 2>&1) || { cat "$DATA/build.log" >&2; exit 1; }; fi
  nohup dotnet "$DLL" --port "$PORT" >"$DATA/utilerias.log" 2>&1 &
  echo $! >"$DATA/utilerias.pid"
  for i in $(seq 1 60); do up "$PORT" && break; sleep 0.5; done
  up "$PORT" || { echo "Utilerias stand-in did not start; see $DATA/utilerias.log" >&2; exit 1; }
fi
echo "Utilerias stand-in on http://127.0.0.1:$PORT/ (CFDIs from ${SF_STUB_DIR:-${TMPDIR:-/tmp}/SfConectorStub})"

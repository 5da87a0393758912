#!/usr/bin/env bash
# Builds every part and runs the xunit tests under Mono (under xvfb-run when there is no display).
set -uo pipefail
cd "$(dirname "$0")/.."
source scripts/entorno.sh
bash stubs/SqlServer/start.sh || exit 1
bash stubs/Utilerias/start.sh || exit 1
dotnet build Nomina.sln -nologo -v q || exit 1
bash stubs/diCrPKI/build.sh tests/bin/Debug/net48 || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
run=(timeout 2400 mono "$runner" tests/bin/Debug/net48/NominaTests.dll -parallel none -noshadow "$@")
[ -z "${DISPLAY:-}" ] && run=(xvfb-run -a -s "-screen 0 1280x1024x24" "${run[@]}")
log=$(mktemp)
"${run[@]}" 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
python3 - "$log" <<'PY'
import re, sys
t = open(sys.argv[1], encoding='utf-8', errors='replace').read()
m = re.findall(r'Total: (\d+), Errors: (\d+), Failed: (\d+), Skipped: (\d+)', t)
if m:
    n, e, f, s = map(int, m[-1])
    print(f'tests: {n - e - f - s} passed, {e + f} failed, {s} skipped')
PY
rm -f "$log"
exit $rc

#!/usr/bin/env bash
# Builds every part and runs the xunit tests under Mono (under xvfb-run when there is no display), one process a test
# class, so that the program's windows left by one class can't reach another.
set -uo pipefail
cd "$(dirname "$0")/.."
source scripts/entorno.sh
bash stubs/SqlServer/start.sh || exit 1
bash stubs/Utilerias/start.sh || exit 1
dotnet build Nomina.sln -nologo -v q || exit 1
bash stubs/diCrPKI/build.sh tests/bin/Debug/net48 || exit 1
# The runner runs beside the tests, with their config, in one app domain: unloading a test domain under Mono can abort its
# timer thread mid-sort and hang the runner's exit.
cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/{xunit.console.exe,*.dll} tests/bin/Debug/net48/
cp tests/bin/Debug/net48/NominaTests.dll.config tests/bin/Debug/net48/xunit.console.exe.config
runner=tests/bin/Debug/net48/xunit.console.exe
log=$(mktemp)
rc=0
for clase in ${CLASES:-$(grep -ho "^Public Class [A-Za-z]*Tests" tests/*.vb | awk '{print $3}' | sort)}; do
  run=(timeout 900 mono "$runner" tests/bin/Debug/net48/NominaTests.dll -parallel none -noshadow -noappdomain -class "NominaTests.$clase" "$@")
  [ -z "${DISPLAY:-}" ] && run=(xvfb-run -a -s "-screen 0 1280x1024x24" "${run[@]}")
  "${run[@]}" 2>&1 | tee "$log.1"; st=${PIPESTATUS[0]}; cat "$log.1" >> "$log"
  # Mono may abort its timer thread mid-sort as the runner exits, after a clean summary: not a failure of the tests.
  if [ "$st" -ne 0 ] && ! { grep -q "Errors: 0, Failed: 0" "$log.1" && grep -q "ThreadAbortException" "$log.1"; }; then
    rc=1; echo "$clase: failed"
  fi
done
python3 - "$log" <<'PY'
import re, sys
t = open(sys.argv[1], encoding='utf-8', errors='replace').read()
m = re.findall(r'Total: (\d+), Errors: (\d+), Failed: (\d+), Skipped: (\d+)', t)
n, e, f, s = (sum(int(x[i]) for x in m) for i in range(4))
print(f'tests: {n - e - f - s} passed, {e + f} failed, {s} skipped')
PY
rm -f "$log" "$log.1"
exit $rc

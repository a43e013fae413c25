#!/usr/bin/env bash
# Builds the suite and runs every test project under Mono (forms under Xvfb) against the
# database started by db/start.sh and the stand-ins of stubs/start.sh; ends with the line
# "N passed, N failed".
set -uo pipefail
ROOT="$(cd "$(dirname "$0")/.." && pwd)"
cd "$ROOT"
bash db/start.sh >/dev/null || exit 1
bash stubs/start.sh >/dev/null || exit 1
dotnet build LORVAVEX.slnx -c Release -nologo -v q || exit 1
RUNNER="$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48)/xunit.console.exe"
DLLS=$(ls tests/*/bin/Release/net48/*.Tests.dll)
OUT="$(mktemp)"
MONO_IOMAP=all xvfb-run -a mono "$RUNNER" $DLLS -noshadow -parallel none 2>&1 | tee "$OUT"
python3 - "$OUT" <<'PY'
import re, sys
t = f = 0
for m in re.finditer(r"Total:\s+(\d+),\s+Errors:\s+(\d+),\s+Failed:\s+(\d+),\s+Skipped:\s+(\d+)", open(sys.argv[1]).read()):
    total, err, fail, skip = map(int, m.groups())
    t += total - fail - skip; f += fail + err
print(f"{t} passed, {f} failed")
sys.exit(1 if f or not t else 0)
PY

#!/usr/bin/env bash
# Builds the solution, then runs every test under Mono with xunit's console runner inside Xvfb.
# Last line: "N passed, N failed"; exits non-zero when the build or any test fails.
cd "$(dirname "$0")/.."
if ! dotnet build QBID.sln -c Release; then
    echo "build failed"
    exit 1
fi
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xml=$(mktemp)
MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Release/Tests.dll -xml "$xml" -parallel none
rc=$?
# Sum the counts of every <assembly> the runner reports; errors (e.g. a fixture that fails) count as failed.
read -r passed failed < <(python3 - "$xml" <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(sys.argv[1]).getroot().findall("assembly")
except Exception:
    a = []
n = lambda k: sum(int(x.get(k, 0)) for x in a)
print(n("passed"), n("failed") + n("errors") if a else 1)
PY
)
rm -f "$xml"
echo "$passed passed, $failed failed"
[ "$rc" -eq 0 ] && [ "$failed" -eq 0 ]

#!/usr/bin/env bash
# Builds both add-ins, the stand-ins and the tests, then runs the tests under Mono and Xvfb
# with the GBK locale. Ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
dotnet build OfficeAddIns.slnx -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
out=$(mktemp)
LANG=zh_CN.GBK LC_ALL=zh_CN.GBK MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x900x24" \
  mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/net48/Tests.dll -noshadow 2>&1 | tee "$out"
summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tail -1)
read -r total errors failed skipped <<<"$(echo "$summary" | grep -o '[0-9]*' | tr '\n' ' ')"
rm -f "$out"
total=${total:-0}; errors=${errors:-1}; failed=${failed:-0}; skipped=${skipped:-0}
echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed"
[ "$total" -gt 0 ] && [ $((errors + failed)) -eq 0 ]

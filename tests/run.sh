#!/usr/bin/env bash
# Builds every project of MapManager.slnx and runs all the tests with Mono under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build MapManager.slnx --nologo -v q
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
log=$(mktemp)
status=0
MONO_IOMAP=all xvfb-run -a timeout 600 mono "$runner" tests/bin/Debug/net48/MapManagerNET.Tests.dll | tee "$log" || status=$?
# xunit's summary "Total: N, Errors: E, Failed: F, Skipped: S" as a plain closing line.
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" |
  awk '{ printf "xunit: %d passed, %d failed, %d skipped\n", $1 - $2 - $3 - $4, $2 + $3, $4 }'
rm -f "$log"
exit $status

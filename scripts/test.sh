#!/usr/bin/env bash
# Builds FileOps, VellaZa and their tests, then runs every test under Xvfb with Mono.
set -euo pipefail
cd "$(dirname "$0")/.."

need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v 7z >/dev/null || need+=(p7zip-full)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi

dotnet build tests/FileOps.Tests/FileOps.Tests.vbproj -nologo -v q -clp:ErrorsOnly
dotnet build examples/VellaZaExample/VellaZaExample.vbproj -nologo -v q -clp:ErrorsOnly

packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
log=$(mktemp)
status=0
xvfb-run -a mono "$runner" tests/FileOps.Tests/bin/Debug/net48/FileOps.Tests.dll -parallel none -noshadow 2>&1 | tee "$log" || status=$?

summary=$(grep -E 'Total: [0-9]+' "$log" | tail -n 1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$summary")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary")
skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$summary")
echo "$(( ${total:-0} - ${failed:-0} - ${errors:-0} - ${skipped:-0} )) passed, $(( ${failed:-0} + ${errors:-0} )) failed"
if [ "$status" -ne 0 ] || [ "${total:-0}" -eq 0 ] || [ "${failed:-0}" -ne 0 ] || [ "${errors:-0}" -ne 0 ]; then
  exit 1
fi

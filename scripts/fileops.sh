#!/usr/bin/env bash
# Starts FileOps, building it first when it has not been built, and passes its arguments on.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
exe="$root/002_FileOps/src/bin/Debug/net48/FileOps.exe"
[ -f "$exe" ] || dotnet build "$root/002_FileOps/src/FileOps.vbproj" -nologo -v q -clp:ErrorsOnly >&2

export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then
  mono "$exe" "$@"
else
  xvfb-run -a mono "$exe" "$@"
fi

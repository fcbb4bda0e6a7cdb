#!/usr/bin/env bash
# Starts FileOps, building it first when it has not been built, and passes its arguments on.
# The stand-ins in stubs/ take the place of the update site, the browser, 7-Zip and WinRAR.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
exe="$root/src/FileOps/bin/Debug/net48/FileOps.exe"
[ -f "$exe" ] || dotnet build "$root/src/FileOps/FileOps.vbproj" -nologo -v q -clp:ErrorsOnly >&2

# 7-Zip and WinRAR, registered where FileOps looks for them (Mono keeps the registry in files).
csharp -e "Microsoft.Win32.Registry.SetValue(@\"HKEY_LOCAL_MACHINE\\Software\\7-Zip\", \"Path\", \"$root/stubs/7-Zip\"); Microsoft.Win32.Registry.SetValue(@\"HKEY_LOCAL_MACHINE\\Software\\Microsoft\\Windows\\CurrentVersion\\App Paths\\WinRAR.exe\", \"\", \"$root/stubs/WinRAR/WinRAR.exe\");"

# The update site, reached as the HTTP proxy; the latest versions are in stubs/update-site/versions.txt.
exec 3< <(python3 "$root/stubs/update-site/server.py" --versions "$root/stubs/update-site/versions.txt")
site=$!
trap 'kill $site 2>/dev/null || true' EXIT
read -r port <&3
export http_proxy="http://127.0.0.1:$port" no_proxy=
export PATH="$root/stubs/bin:$PATH"
export MONO_IOMAP=all

if [ -n "${DISPLAY:-}" ]; then
  mono "$exe" "$@"
else
  xvfb-run -a mono "$exe" "$@"
fi

#!/usr/bin/env bash
# Builds and starts mitatix with its stand-ins: sets up its database and data source (setup.sh),
# serves the vendor web host stand-in (help, disclaimer) and runs under Xvfb when there is no
# display. Arguments go to mitatix (e.g. -L LINKNAME -display true).
set -euo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"
bash "$root/.ci/install"
out="$root/out/mitatix"
dotnet build "$root/002_mitatix/src/mitatix.vbproj" -nologo -v q -o "$out" >&2

bash "$root/002_mitatix/setup.sh"
bash "$root/stubs/webhost/serve.sh" "$out" >&2
export MONO_IOMAP=all ODBCINI="$HOME/.odbc.ini"
run=(mono "$out/mitatix.exe" "$@")
if [ -z "${DISPLAY:-}" ]; then run=(xvfb-run -a "${run[@]}"); fi
exec "${run[@]}"

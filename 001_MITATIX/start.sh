#!/usr/bin/env bash
# Starts the vendor web host stand-in (stubs/webhost) offering the mitatix build, then the MITATIX starter,
# which installs or updates mitatix in its install folder and starts it with this script's arguments.
# Usage: [MITATIX_DIR=<install folder>] [MITATIX_BUILD=<built mitatix folder>] bash 001_MITATIX/start.sh [mitatix arguments]
#   MITATIX_DIR   install folder, stored as the starter's registry value Location (default $HOME/mitatix;
#                 written when set or when no Location is stored yet; the starter's Folder button changes it too)
#   MITATIX_BUILD the mitatix files to offer (default: 002_mitatix/src built into out/mitatix)
# Without $DISPLAY the windows go to xvfb-run, kept up while the started mitatix runs.
set -euo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"

if [ "${1:-}" = "--run-starter" ]; then
    shift
    mono "$root/out/starter/MITATIX.exe" "$@"
    # Under xvfb-run: keep the display while a mitatix started on it runs.
    running() { for p in $(pgrep -f 'mono[^ ]* .*/mitatix\.exe'); do grep -qzx "DISPLAY=$DISPLAY" "/proc/$p/environ" 2>/dev/null && return 0; done; return 1; }
    if [ -n "${MITATIX_XVFB:-}" ]; then
        while running; do sleep 2; done
    fi
    exit 0
fi

bash "$root/.ci/install"
build="${MITATIX_BUILD:-$root/out/mitatix}"
[ -n "${MITATIX_BUILD:-}" ] || dotnet build "$root/002_mitatix/src/mitatix.vbproj" -nologo -v q -o "$build" >&2
dotnet build "$root/001_MITATIX/src/MITATIX.vbproj" -nologo -v q -o "$root/out/starter" >&2
bash "$root/stubs/webhost/serve.sh" "$build" >&2
bash "$root/002_mitatix/setup.sh"

# The install folder: Mono keeps HKCU\Software\TELMEDOR\MITATIX in this file.
reg="$HOME/.mono/registry/CurrentUser/software/telmedor/mitatix/values.xml"
if [ -n "${MITATIX_DIR:-}" ] || [ ! -f "$reg" ]; then
    mkdir -p "$(dirname "$reg")"
    printf '<values>\n<value name="Location"\ntype="string">%s</value>\n</values>\n' "${MITATIX_DIR:-$HOME/mitatix}" > "$reg"
fi
# The SAP stand-in's data is not among the update files.
export SAPSYSTEM_DATA="${SAPSYSTEM_DATA:-$root/stubs/SAPSystem/data}" MONO_IOMAP=all ODBCINI="$HOME/.odbc.ini"

if [ -n "${DISPLAY:-}" ]; then
    exec bash "$0" --run-starter "$@"
fi
MITATIX_XVFB=1 exec xvfb-run -a bash "$0" --run-starter "$@"

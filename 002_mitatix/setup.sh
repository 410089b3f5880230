#!/usr/bin/env bash
# Sets up what mitatix finds on a prepared PC: the configuration database (from src/mitatix.sql,
# at $MITATIX_DB or ~/.config/mitatix/mitatix.db) with the ODBC data source "mitatix" when
# missing, Mono's registry entries for the data source list and the SAP connector stand-in, a
# desktop folder for desktop links, and the dialog font (Microsoft Sans Serif as Liberation Sans).
set -euo pipefail
root="$(cd "$(dirname "$0")/.." && pwd)"
db="${MITATIX_DB:-$HOME/.config/mitatix/mitatix.db}"
if [ ! -f "$db" ]; then
    mkdir -p "$(dirname "$db")"
    python3 -c 'import sqlite3,sys; sqlite3.connect(sys.argv[1]).executescript(open(sys.argv[2]).read())' "$db" "$root/002_mitatix/src/mitatix.sql"
fi
grep -q '^\[mitatix\]' "$HOME/.odbc.ini" 2>/dev/null || printf '[mitatix]\nDriver=SQLite3\nDatabase=%s\n' "$db" >> "$HOME/.odbc.ini"
# Mono's registry: the data source for FormODBCData's list, the connector stand-in as installed.
dsn="$HOME/.mono/registry/CurrentUser/software/odbc/odbc.ini/odbc data sources"
mkdir -p "$dsn"
[ -f "$dsn/values.xml" ] || printf '<values>\n<value name="mitatix" type="string">SQLite3</value>\n</values>\n' > "$dsn/values.xml"
nco="/etc/mono/registry/LocalMachine/software/microsoft/windows/currentversion/uninstall/sapnco-stand-in"
mkdir -p "$nco"
printf '<values>\n<value name="DisplayName" type="string">SAP .NET Connector 3.1 for x64 (stand-in)</value>\n</values>\n' > "$nco/values.xml"

mkdir -p "$HOME/Desktop"
# Windows' dialog font: the forms are laid out for Microsoft Sans Serif, whose metrics Liberation Sans has.
fc="${XDG_CONFIG_HOME:-$HOME/.config}/fontconfig/conf.d"
mkdir -p "$fc"
printf '<?xml version="1.0"?>\n<!DOCTYPE fontconfig SYSTEM "fonts.dtd">\n<fontconfig>\n<alias binding="same">\n<family>Microsoft Sans Serif</family>\n<prefer><family>Liberation Sans</family></prefer>\n</alias>\n</fontconfig>\n' > "$fc/60-mitatix-dialog-font.conf"

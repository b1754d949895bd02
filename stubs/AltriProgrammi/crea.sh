#!/usr/bin/env bash
# Makes the stand-in database of another program of the suite (Parcellazione, Gestionale or AbacoUI) from
# Fatture.sql, as <folder>/<program>.mdb (default folder ~/AltriProgrammi), when it is not there yet, and saves
# its Jet connection where the program reads it, GetSetting(program, "Costanti", "Connessione"), which Mono
# keeps under ~/.mono/registry. Usage: crea.sh Parcellazione [folder]
set -eu
prog="$1"; dir="${2:-$HOME/AltriProgrammi}"
mkdir -p "$dir"; db="$(cd "$dir" && pwd)/$prog.mdb"
[ -f "$db" ] || sqlite3 "$db" < "$(dirname "$0")/Fatture.sql"
reg="$HOME/.mono/registry/CurrentUser/software/vb and vba program settings/${prog,,}/costanti"
mkdir -p "$reg"
printf '<values>\n<value name="Connessione"\ntype="string">Provider=Microsoft.Jet.OLEDB.4.0;Data Source=%s</value>\n</values>\n' "$db" > "$reg/values.xml"

#!/usr/bin/env bash
# Creates the program's database where frmStart points it on first start (CommonApplicationData is
# /usr/share under Mono): Dati.mdb, an SQLite file made from the schema TesseraSanitariaMensile2024/src/Dati.sql, only
# when it is not there yet. An argument names another folder.
set -eu
sql="$(cd "$(dirname "$0")/.." && pwd)/TesseraSanitariaMensile2024/src/Dati.sql"
dir="${1:-/usr/share/ZallaFen/TesseraSanitariaMensile2024}"
if ! mkdir -p "$dir" 2>/dev/null; then
  sudo mkdir -p "$dir" && sudo chown "$(id -u):$(id -g)" "$dir"   # the program writes beside it
fi
[ -f "$dir/Dati.mdb" ] || sqlite3 "$dir/Dati.mdb" < "$sql"

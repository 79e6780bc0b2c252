#!/usr/bin/env bash
# Starts one program from bin/ under Mono: ./start.sh VcForm | Messenger "App|opacity|index..." | DbOptimaiz "App|Db.mdb"
# First does the installer's part where it is missing: the data folder, its grf folder for pictures,
# and the database VC_DAT.mdb made from the shipped schema.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
data="${XDG_CONFIG_HOME:-$HOME/.config}/VisualCalendar"
mkdir -p "$data/grf"
[ -f "$data/VC_DAT.mdb" ] || sqlite3 "$data/VC_DAT.mdb" < "$here/bin/VC_DAT.sql"
export MONO_IOMAP=all PATH="$here/stubs/Shell:$PATH" FONTCONFIG_FILE="$here/stubs/Fonts/fonts.conf"
exec mono "$here/bin/$1.exe" "${@:2}"

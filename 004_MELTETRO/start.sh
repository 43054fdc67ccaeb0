#!/usr/bin/env bash
# Starts MELTETRO under Mono. First creates the data folder (~/.config/TorreVo_GmbH/MELTETRO) from
# the shipped schema, seed catalogue and report layouts if it is missing, and builds the program if it is not built.
set -e
here=$(cd "$(dirname "$0")" && pwd)
data="${XDG_CONFIG_HOME:-$HOME/.config}/TorreVo_GmbH/MELTETRO"
if [ ! -d "$data" ]; then
  mkdir -p "$data"
  for db in SGUFK SGUMA; do cat "$here/src/Daten/Katalog-Schema.sql" "$here/src/Daten/Katalog-Seed.sql" | sqlite3 "$data/$db.dat"; done
  sqlite3 "$data/SGUUSR.dat" < "$here/src/Daten/Aufgabenhefte-Schema.sql"
fi
if [ ! -d "$data/Berichte" ]; then mkdir -p "$data/Berichte" && cp "$here"/src/Berichte/*.lst "$data/Berichte/"; fi
exe="$here/src/bin/Debug/MELTETRO.exe"
[ -f "$exe" ] || dotnet build "$here/src" >/dev/null
cd "$(dirname "$exe")"
MONO_IOMAP=all exec mono MELTETRO.exe "$@"

#!/usr/bin/env bash
# The start command: tools/start.sh <method> [argument ...]. Starts the private MariaDB when it is not running, creates
# the main database (clinic) and the site database (mis01) from the schema, with the sample data of example/sample.sql,
# when they are missing, makes sure the agency's agent folder "c:\hira\hiraiea" exists in the working folder .run/work,
# builds when needed and runs the example under Mono (under xvfb-run when there is no display).
set -e
ROOT=$(cd "$(dirname "$0")/.." && pwd)
"$ROOT/tools/db.sh" start
SQL="mysql --no-defaults -h127.0.0.1 -P${DB_PORT:-3307} -uclinic -pclinic"
SCHEMA="$ROOT/pelnodexModCommon/schema.sql"
if ! $SQL -e "USE clinic" 2> /dev/null; then
  $SQL -e "CREATE DATABASE clinic CHARACTER SET utf8mb4; CREATE DATABASE IF NOT EXISTS mis01 CHARACTER SET utf8mb4"
  awk -v RS=';\n' 'NF && !/YYYYMM/ { print $0 ";" }' "$SCHEMA" | $SQL clinic
  awk -v RS=';\n' '/YYYYMM/ { gsub(/YYYYMM/, "202612"); print $0 ";" }' "$SCHEMA" | $SQL mis01
  $SQL < "$ROOT/example/sample.sql"
fi
mkdir -p "$ROOT/.run/work/c:\\hira\\hiraiea"
[ -f "$ROOT/.run/work/c:\\hira\\hiraiea/tgtp.xml" ] || cp "$ROOT/example/tgtp.xml" "$ROOT/.run/work/c:\\hira\\hiraiea/"
EXE="$ROOT/example/bin/Debug/net48/example.exe"
if [ ! -f "$EXE" ] || [ -n "$(find "$ROOT/src" "$ROOT/example" "$ROOT/pelnodexModCommon" "$ROOT/pelnodexSeek" "$ROOT/stubs" \
    -newer "$EXE" \( -name '*.vb' -o -name '*.resx' -o -name '*.vbproj' -o -name '*.sql' -o -name '*.ini' \) | head -1)" ]; then
  dotnet build "$ROOT/example/example.vbproj" -v q -nologo > /dev/null
fi
cd "$ROOT/.run/work"
if [ -z "$DISPLAY" ]; then exec xvfb-run -a mono "$EXE" "$@"; else exec mono "$EXE" "$@"; fi

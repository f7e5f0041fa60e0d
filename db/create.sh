#!/usr/bin/env bash
# Creates the SQLite files that the DBServer stand-in serves (one per DBShort) from the SQL
# scripts beside this file: db/create.sh [DATA_FOLDER] (default: run/db). Needs sqlite3 (apt).
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
out="${1:-$here/../run/db}"
mkdir -p "$out"
for sql in "$here"/*.sql; do
  db="$out/$(basename "$sql" .sql).sqlite"
  rm -f "$db"
  sqlite3 "$db" < "$sql"
  sqlite3 "$db" "PRAGMA user_version = 1;"
done
echo "created $(ls "$out"/*.sqlite | wc -l) databases in $out"

#!/usr/bin/env bash
# Makes the program's databases, MEMBERSHIP and the yearly one, from src/Database/*.sql (in name
# order) through the SQL Server stand-in's script mode. Does nothing when MEMBERSHIP already exists;
# --fresh drops the databases the scripts make and makes them anew. Needs stubs/SqlServer/start.sh
# to have started PostgreSQL and built the stand-in. Utilities > Patch then upgrades them.
set -euo pipefail
cd "$(dirname "$0")/.."
export PGPORT=${PGPORT:-5433}
standin=stubs/SqlServer/bin/Release/net10.0/SqlServer.dll
pg() { psql -h 127.0.0.1 -p "$PGPORT" -U postgres -d postgres -X -q -v ON_ERROR_STOP=1 "$@"; }
# PostgreSQL holds each SQL Server database under its name in lower case.
dbs=$(sed -nE 's/^[[:space:]]*CREATE[[:space:]]+DATABASE[[:space:]]+\[?([A-Za-z0-9_]+).*/\1/Ip' src/Database/*.sql | tr 'A-Z' 'a-z')
drop() { for db in $dbs; do pg -c "DROP DATABASE IF EXISTS \"$db\" WITH (FORCE)"; done; }

if [ "${1:-}" = --fresh ]; then
  drop
elif [ "$(pg -Atc "SELECT 1 FROM pg_database WHERE datname = 'membership'")" = 1 ]; then
  exit 0
fi
for f in src/Database/*.sql; do
  if ! dotnet "$standin" --script "$f"; then
    echo "setup-db: $f failed; the databases were dropped again" >&2
    drop
    exit 1
  fi
done

#!/bin/bash
# Stands in for Microsoft SQL Server: starts a private PostgreSQL 15 cluster (port $PGPORT or 5433, data in
# <repo>/.run/pgdata) and the TDS stand-in on 127.0.0.1:$SQLSTANDIN_PORT or 1433. Does nothing where they run.
set -e
here=$(cd "$(dirname "$0")" && pwd)
run=$(cd "$here/../.." && pwd)/.run
pgbin=/usr/lib/postgresql/15/bin
export PGPORT=${PGPORT:-5433}
port=${SQLSTANDIN_PORT:-1433}
up() { (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; }
as_pg() { su postgres -s /bin/bash -c "$1"; }

if [ ! -x $pgbin/initdb ] || [ ! -f /usr/share/postgresql/15/extension/citext.control ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq postgresql-15 postgresql-contrib >/dev/null
fi
mkdir -p "$run/pg"
chown postgres:postgres "$run/pg"
if ! up $PGPORT; then
  if [ ! -f "$run/pgdata/PG_VERSION" ]; then
    mkdir -p "$run/pgdata" && chown postgres:postgres "$run/pgdata"
    as_pg "$pgbin/initdb -D '$run/pgdata' -U postgres -A trust -E UTF8 --locale=C.UTF-8" >/dev/null
    fresh=1
  fi
  as_pg "$pgbin/pg_ctl -D '$run/pgdata' -l '$run/pg/postgres.log' -w -o \"-p $PGPORT -k '$run/pg' -c listen_addresses=127.0.0.1\" start" >/dev/null
  [ -n "$fresh" ] && as_pg "$pgbin/psql -h 127.0.0.1 -p $PGPORT -U postgres -d template1 -qc 'CREATE EXTENSION IF NOT EXISTS citext'"
fi

if ! up $port; then
  dotnet build -c Release "$here/SqlServer.vbproj" -nologo -v q >"$run/sqlserver-build.log" 2>&1 || { cat "$run/sqlserver-build.log"; exit 1; }
  nohup dotnet "$here/bin/Release/net10.0/SqlServer.dll" >"$run/sqlserver.log" 2>&1 &
  for i in $(seq 150); do up $port && break; sleep 0.2; done
  up $port || { cat "$run/sqlserver.log"; exit 1; }
fi

#!/usr/bin/env bash
# Starts what the program needs beside it, where not already running: PostgreSQL with the SQL Server
# stand-in, and the web gateway stand-in; then makes the databases if they are not there
# (--fresh: makes them anew).
set -euo pipefail
cd "$(dirname "$0")/.."
bash stubs/SqlServer/start.sh
bash stubs/WebGateway/start.sh
bash scripts/setup-db.sh "$@"

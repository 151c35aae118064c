#!/usr/bin/env bash
# Builds the program, starts the stand-ins (making the databases on first run) and starts the program
# under Mono, logged in against the SQL Server stand-in on this machine.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build src/MembershipManagement.vbproj -nologo -v q -clp:ErrorsOnly
bash scripts/services.sh
cd src/bin/Debug/net48
MONO_IOMAP=all http_proxy=http://127.0.0.1:8089 exec mono MembershipManagement.exe 127.0.0.1,1,1

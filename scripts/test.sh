#!/usr/bin/env bash
# Builds everything, starts the stand-ins, makes fresh databases, runs the tests under Mono and Xvfb
# and prints "N passed, N failed".
set -euo pipefail
cd "$(dirname "$0")/.."
mkdir -p .run
dotnet build tests/MembershipManagement.Tests.vbproj -nologo -v q -clp:ErrorsOnly
bash scripts/services.sh --fresh
rm -f .run/tests.xml
MONO_IOMAP=all http_proxy=http://127.0.0.1:8089 timeout -k 10 2400 xvfb-run -a -s "-screen 0 1280x1024x24" \
  mono tests/bin/Debug/net48/MembershipManagement.Tests.exe 127.0.0.1,1,1 -xml .run/tests.xml "$@" || true
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(".run/tests.xml").getroot().find("assembly")
    passed, failed = int(a.get("passed")), int(a.get("failed")) + int(a.get("errors", "0"))
except Exception as e:
    print("the test run wrote no results:", e); passed, failed = 0, 1
print(f"{passed} passed, {failed} failed")
sys.exit(1 if failed or not passed else 0)
PY

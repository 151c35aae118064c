#!/bin/bash
# Starts the WebGateway stand-in (the SMS providers, mail gateway and internet check, as an HTTP proxy
# on 127.0.0.1) in the background unless it is already running. Builds it once (again only when a
# source is newer); build, log, pid and outbox live under <repo>/.run/.
# Settings: WEBGATEWAY_PORT (8089), WEBGATEWAY_CREDITS (100), WEBGATEWAY_OUTBOX (<repo>/.run/outbox).
set -e
here="$(cd "$(dirname "$0")" && pwd)"
run="$(cd "$here/../.." && pwd)/.run"
port="${WEBGATEWAY_PORT:-8089}"
dll="$run/webgateway/WebGateway.dll"
mkdir -p "$run"
if [ -f "$run/webgateway.pid" ] && kill -0 "$(cat "$run/webgateway.pid")" 2>/dev/null; then
  echo "WebGateway already running on 127.0.0.1:$port (pid $(cat "$run/webgateway.pid"))"; exit 0
fi
if (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null; then
  echo "Port $port is taken by another process; set WEBGATEWAY_PORT" >&2; exit 1
fi
if [ ! -f "$dll" ] || [ -n "$(find "$here" -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer "$dll")" ]; then
  dotnet build "$here/WebGateway.vbproj" -c Release -o "$run/webgateway" >"$run/webgateway-build.log" 2>&1 \
    || { cat "$run/webgateway-build.log"; exit 1; }
fi
WEBGATEWAY_PORT="$port" WEBGATEWAY_OUTBOX="${WEBGATEWAY_OUTBOX:-$run/outbox}" \
  setsid nohup dotnet "$dll" >>"$run/webgateway.log" 2>&1 </dev/null &
echo $! >"$run/webgateway.pid"
for _ in $(seq 1 50); do
  if (exec 3<>/dev/tcp/127.0.0.1/"$port") 2>/dev/null; then
    echo "WebGateway listening on 127.0.0.1:$port (pid $(cat "$run/webgateway.pid"))"; exit 0
  fi
  sleep 0.2
done
echo "WebGateway did not start; see $run/webgateway.log" >&2; exit 1

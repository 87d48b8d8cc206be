#!/usr/bin/env bash
# Builds the site, starts it on a free local port and waits for the page to answer (so that
# its first load is not shared by many tests), runs the tests against it, stops it and
# closes with the line "N passed, N failed".
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
port=$(python3 -c 'import socket; s = socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
log=$(mktemp)
PORT=$port "$here/start.sh" > "$log" 2>&1 &
site=$!
trap 'kill -TERM $site 2>/dev/null; wait $site 2>/dev/null; rm -f "$log" "$log.tests"' EXIT
for _ in $(seq 120); do
  curl -sf -o /dev/null "http://127.0.0.1:$port/AdminDetails.aspx" && break
  kill -0 $site 2>/dev/null || { cat "$log"; exit 1; }
  sleep 1
done
status=0
SITE_URL="http://127.0.0.1:$port/" dotnet test "$here/tests/AppTests/AppTests.vbproj" 2>&1 | tee "$log.tests" || status=1
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\).*/\2 passed, \1 failed/p' "$log.tests" | tail -n 1
exit $status

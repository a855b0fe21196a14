#!/bin/bash
# Builds the site, serves a copy of it with a fresh database on a free loopback port, runs
# the tests against it, and stops the site; exits non-zero when a test fails.
set -e
cd "$(dirname "$0")"
dotnet build src/App.vbproj -nologo -v q
WORK=$(mktemp -d)
cp -r src "$WORK/site"
rm -f "$WORK/site/App_Data/travel.db"
PORT=18080
while (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null || (exec 3<>/dev/tcp/127.0.0.1/$((PORT + 1))) 2>/dev/null; do PORT=$((PORT + 2)); done
SITE="$WORK/site" PORT=$PORT ./start.sh > "$WORK/site.log" 2>&1 &
trap 'kill $!; wait; rm -rf "$WORK"' EXIT
for i in $(seq 120); do
  curl -sf -o /dev/null "http://127.0.0.1:$PORT/admin/Countrylist.aspx" && break
  sleep 1
done || true
SITE_URL="http://127.0.0.1:$PORT/admin/" SITE_DB="$WORK/site/App_Data/travel.db" dotnet test tests/Tests.vbproj || { cat "$WORK/site.log"; exit 1; }

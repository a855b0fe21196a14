#!/bin/bash
# Builds the site, creates its database from src/App_Data/travel.sql when it is missing, and serves
# it with fastcgi-mono-server4 behind nginx on 127.0.0.1:PORT (default 8080; FastCGI on PORT+1)
# until Ctrl-C. SITE (default src) is the folder that is served.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080}
SITE=$(realpath "${SITE:-src}")
dotnet build src/App.vbproj -nologo -v q
[ -f "$SITE/App_Data/travel.db" ] || sqlite3 "$SITE/App_Data/travel.db" < src/App_Data/travel.sql
RUN=$(mktemp -d)
fastcgi-mono-server4 --applications=/:"$SITE" --socket=tcp:127.0.0.1:$((PORT + 1)) &
MONO=$!
trap 'kill $MONO $NGINX 2>/dev/null; wait; rm -rf "$RUN"' EXIT
trap 'exit 0' INT TERM
sed "s|@RUN@|$RUN|; s|@PORT@|$PORT|; s|@FCGI@|$((PORT + 1))|; s|@SITE@|$SITE|" nginx.conf > "$RUN/nginx.conf"
nginx -p "$RUN" -c "$RUN/nginx.conf" &
NGINX=$!
echo "Country list:          http://127.0.0.1:$PORT/admin/Countrylist.aspx"
echo "Client company add:    http://127.0.0.1:$PORT/admin/ClientCompanyadd.aspx"
wait

#!/bin/bash
# Builds the site, makes its database src/Web/Sample.mdb afresh from src/Web/Sample.sql (and
# any SQL files named after it) and serves it at http://127.0.0.1:8080/WebForm1.aspx until stopped.
set -e
cd "$(dirname "$0")"
site=$PWD/src/Web
dotnet build src/Web/Sample.csproj -nologo -v q
rm -f "$site/Sample.mdb"
cat "$site/Sample.sql" "$@" | sqlite3 "$site/Sample.mdb"
run=$(mktemp -d)
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$site" /socket=tcp:127.0.0.1:9000 &
mono=$!
nginx -p "$run" -c "$PWD/nginx.conf" &
web=$!
trap 'exit' INT TERM
trap 'kill $mono $web 2>/dev/null; wait; rm -rf "$run"' EXIT
echo "Serving http://127.0.0.1:8080/WebForm1.aspx until stopped (Ctrl-C)"
wait -n

#!/bin/bash
# Builds the site, makes its database when it is missing, and serves it on http://127.0.0.1:8080/
# through fastcgi-mono-server4 and nginx until Ctrl-C.
set -e
cd "$(dirname "$0")"
dotnet build src/knowYourSpacialty.vbproj -nologo -v quiet
[ -f src/App_Data/knowYourSpacialty.db ] || sqlite3 src/App_Data/knowYourSpacialty.db < src/App_Data/knowYourSpacialty.sql
mkdir -p run
export PATH="$PWD/stubs/vbnc:$PATH"
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 > run/mono.log 2>&1 &
nginx -p "$PWD" -e run/error.log -c host/nginx.conf &
trap 'kill $(jobs -p) 2>/dev/null' EXIT
trap 'exit 0' INT TERM
echo "Serving http://127.0.0.1:8080/ (Ctrl-C stops)"
wait

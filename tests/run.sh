#!/bin/bash
# Builds and starts the site as start.sh does, runs the tests against it, then stops the site.
cd "$(dirname "$0")/.."
mkdir -p run
./start.sh > run/site.log 2>&1 &
site=$!
trap 'kill $site; wait $site' EXIT
for i in $(seq 300); do
    code=$(curl -s -o /dev/null -w '%{http_code}' http://127.0.0.1:8080/ready.aspx)
    [ "$code" != 000 ] && [ "$code" != 502 ] && break
    sleep 1
done
dotnet test tests/knowYourSpacialty.Tests.vbproj

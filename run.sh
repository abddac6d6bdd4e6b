#!/bin/bash
# ./run.sh start: installs what is missing, starts PostgreSQL with a fresh database, builds, and serves src/ at
# http://127.0.0.1:8080 until stopped. ./run.sh test: the same with the rows of tests/data.sql, then runs the tests.
set -e
cd "$(dirname "$0")"
apt-get update -qq
DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete mono-fastcgi-server4 nginx postgresql curl >/dev/null
service postgresql start
pkill -f fastcgi-mono-server4 || true
nginx -c "$PWD/nginx.conf" -s stop 2>/dev/null || true
runuser -u postgres -- psql -q -c "DROP DATABASE IF EXISTS passwords WITH (FORCE)" -c "DROP ROLE IF EXISTS web" \
    -c "CREATE ROLE web LOGIN PASSWORD 'web'" -c "CREATE DATABASE passwords OWNER web"
export PGPASSWORD=web
psql -q -h 127.0.0.1 -U web passwords -f src/schema.sql
dotnet build src/App.vbproj
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 > /tmp/site-mono.log 2>&1 &
nginx -c "$PWD/nginx.conf"
for i in $(seq 60); do curl -sf -o /dev/null http://127.0.0.1:8080/signin.axd && break; sleep 1; done
if [ "$1" = test ]; then
    trap 'pkill -f fastcgi-mono-server4; nginx -c "$PWD/nginx.conf" -s stop' EXIT
    psql -q -h 127.0.0.1 -U web passwords -f tests/data.sql
    dotnet test tests
else
    echo "Serving http://127.0.0.1:8080 (Ctrl-C stops it)"
    wait
fi

#!/usr/bin/env bash
# Builds the site and starts what it needs: PostgreSQL with the schema, fastcgi-mono-server4
# serving src/, and nginx on http://127.0.0.1:8080 (deploy/nginx.conf). Safe to run again.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p .run

dotnet build src/App.vbproj -nologo -v q
npm ci --no-audit --no-fund --silent

# PostgreSQL (Debian's cluster 15/main), the crm user and database, and the schema.
pg_lsclusters -h | grep -q '^15 main' || pg_createcluster 15 main
pg_ctlcluster 15 main status >/dev/null || pg_ctlcluster 15 main start
sql() { runuser -u postgres -- psql -qtAc "$1"; }
[ "$(sql "SELECT 1 FROM pg_roles WHERE rolname = 'crm'")" = 1 ] || sql "CREATE ROLE crm LOGIN PASSWORD 'crm'"
[ "$(sql "SELECT 1 FROM pg_database WHERE datname = 'crm'")" = 1 ] || sql "CREATE DATABASE crm OWNER crm"
PGPASSWORD=crm PGOPTIONS=--client-min-messages=warning psql -q -h localhost -U crm -d crm -f db/schema.sql

# The site: a fresh fastcgi-mono-server4 and nginx.
[ -f .run/mono.pid ] && kill "$(cat .run/mono.pid)" 2>/dev/null && sleep 1 || true
[ -f .run/nginx.pid ] && nginx -p "$PWD/" -c "$PWD/deploy/nginx.conf" -s stop 2>/dev/null && sleep 1 || true
setsid fastcgi-mono-server4 --applications=/:"$PWD/src" --socket=tcp:127.0.0.1:9000 \
    --logfile="$PWD/.run/mono.log" > .run/mono.out 2>&1 < /dev/null &
echo $! > .run/mono.pid
nginx -p "$PWD/" -c "$PWD/deploy/nginx.conf"

for _ in $(seq 60); do
    code=$(curl -s -o /dev/null -w '%{http_code}' http://127.0.0.1:8080/CRM/PatientSearch.aspx || true)
    [ "$code" = 302 ] && { echo "Site up: http://127.0.0.1:8080/CRM/PatientSearch.aspx"; exit 0; }
    sleep 1
done
echo "The site did not answer; see .run/" >&2
exit 1

#!/bin/bash
# Starts the chart search site on 127.0.0.1:8080: PostgreSQL with the schema loaded, the site
# built into src/, fastcgi-mono-server4 serving src/ and nginx in front of it.
set -e
cd "$(dirname "$0")"
root="$PWD"

service postgresql start >/dev/null
if ! su postgres -c "psql -Atc \"SELECT 1 FROM pg_database WHERE datname = 'mrd'\"" | grep -q 1; then
    su postgres -c "psql -q -c \"CREATE ROLE mrd LOGIN PASSWORD 'mrd'\" -c 'CREATE DATABASE mrd OWNER mrd'"
    PGPASSWORD=mrd psql -q -h 127.0.0.1 -U mrd -d mrd -f db/schema.sql
fi

(cd src && npm ci --no-audit --no-fund >/dev/null)
dotnet build src/App.vbproj -nologo -v q

pkill -f "fastcgi-mono-server4.exe /applications=/:$root/src/" || true
[ -f /tmp/chartsearch-nginx.pid ] && nginx -p "$root/" -c conf/nginx.conf -s stop 2>/dev/null || true
nohup fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:9001 >/tmp/chartsearch-fastcgi.log 2>&1 &
nginx -p "$root/" -c conf/nginx.conf

url=http://127.0.0.1:8080/MRD/Chartsearch.aspx
for i in $(seq 60); do
    curl -s -o /dev/null -f "$url" && { echo "The site is at $url"; exit 0; }
    sleep 1
done
echo "The site did not answer at $url; see /tmp/chartsearch-fastcgi.log" >&2
exit 1

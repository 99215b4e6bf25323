#!/bin/bash
# Installs what the site needs, starts PostgreSQL, loads the schema and the stand-in rows into a
# fresh database "cas", and builds the site.
set -e
cd "$(dirname "$0")/.."
missing=""
for p in mono-complete mono-fastcgi-server4 nginx chromium postgresql; do
    dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi
pg_ctlcluster 15 main start 2>/dev/null || true
until pg_isready -q -h 127.0.0.1; do sleep 1; done
su postgres -c "psql -q -v ON_ERROR_STOP=1" <<'SQL'
DO $$ BEGIN IF NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = 'cas') THEN CREATE ROLE cas LOGIN PASSWORD 'cas'; END IF; END $$;
DROP DATABASE IF EXISTS cas WITH (FORCE);
CREATE DATABASE cas OWNER cas;
SQL
export PGPASSWORD=cas
psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U cas -d cas -f db/schema.sql
psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -U cas -d cas -f stubs/seed.sql
[ -d node_modules/jquery ] || npm install --silent --no-audit --no-fund
dotnet build -v q -nologo src/App.vbproj
dotnet build -v q -nologo stubs/Stubs.vbproj

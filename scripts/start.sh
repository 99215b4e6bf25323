#!/bin/bash
# Builds what is missing, then starts PostgreSQL, the Mono FastCGI server and nginx in the
# background, and waits until the site answers. Safe to run again: old instances are stopped.
set -e
ROOT=$(cd "$(dirname "$0")/.." && pwd)
RUN=${TMPDIR:-/tmp}/carevisit
SITE=http://127.0.0.1:8080
cd "$ROOT"

if [ ! -f bin/App.dll ] || [ -n "$(find src -name '*.vb*' -newer bin/App.dll | head -1)" ]; then
    dotnet build src/App.vbproj
fi
if [ ! -f bin/Stubs.dll ] || [ -n "$(find stubs -name '*.vb*' -newer bin/Stubs.dll | head -1)" ]; then
    dotnet build stubs/Stubs.vbproj
fi
[ -f node_modules/jquery/dist/jquery.min.js ] || npm install --no-audit --no-fund

pg_ctlcluster 15 main start >/dev/null 2>&1 || pg_ctlcluster 15 main status >/dev/null

"$ROOT/scripts/stop.sh"
mkdir -p "$RUN/tmp"
sed -e "s|@ROOT@|$ROOT|g" -e "s|@RUN@|$RUN|g" host/nginx.conf > "$RUN/nginx.conf"

# Started from the run folder, so a crash report of Mono's lands there.
cd "$RUN"
MONO_IOMAP=all nohup fastcgi-mono-server4 /applications=/:"$ROOT" /socket=tcp:127.0.0.1:9000 \
    /printlog=True > mono.log 2>&1 < /dev/null &
echo $! > mono.pid
nginx -c "$RUN/nginx.conf" -e "$RUN/nginx-error.log"

for i in $(seq 1 60); do
    code=$(curl -s -o /dev/null -w '%{http_code}' "$SITE/stubs/SignIn.ashx" || true)
    [ "$code" = 302 ] && break
    sleep 1
done
if [ "$code" != 302 ]; then
    echo "The site did not answer (last status $code); see $RUN/mono.log" >&2
    exit 1
fi
echo "Site:    $SITE/Casualty/CAReVisit.aspx"
echo "Sign in: $SITE/stubs/SignIn.ashx"

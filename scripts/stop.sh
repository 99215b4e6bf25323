#!/bin/bash
# Stops the nginx and Mono FastCGI server that scripts/start.sh started.
RUN=${TMPDIR:-/tmp}/carevisit
for f in "$RUN/nginx.pid" "$RUN/mono.pid"; do
    [ -f "$f" ] && kill "$(cat "$f")" 2>/dev/null && sleep 1
    rm -f "$f"
done
exit 0

#!/usr/bin/env bash
# Stops the web host and nginx that scripts/start.sh started.
cd "$(dirname "$0")/.."
for p in run/nginx.pid run/fastcgi.pid; do
    [ -f "$p" ] && kill "$(cat "$p")" 2>/dev/null
    rm -f "$p"
done
true

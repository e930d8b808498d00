#!/usr/bin/env bash
# Starts the page on http://127.0.0.1:8080: PostgreSQL with the schema, the app built when needed,
# the Mono FastCGI host (127.0.0.1:9000) and nginx in front of it. scripts/stop.sh stops the host.
set -e
cd "$(dirname "$0")/.."
bash scripts/db.sh
[ -f node_modules/jquery/dist/jquery.min.js ] || npm install --no-audit --no-fund
mkdir -p run src/Scripts
cp node_modules/jquery/dist/jquery.min.js src/Scripts/
dotnet build src/App.vbproj -nologo -v q
bash scripts/stop.sh
nohup fastcgi-mono-server4 /applications=/:"$PWD"/src/ /socket=tcp:127.0.0.1:9000 > run/fastcgi.log 2>&1 &
echo $! > run/fastcgi.pid
nohup nginx -p "$PWD"/ -c "$PWD"/conf/nginx.conf -e run/nginx-error.log > run/nginx.log 2>&1 &
for i in $(seq 60); do
    curl -sf -o /dev/null http://127.0.0.1:8080/Login.aspx && break
    sleep 1
done
echo "Serving http://127.0.0.1:8080/EMR/DischargeDiagnosis.aspx (see README.md for the query values)"

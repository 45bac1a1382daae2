#!/usr/bin/env bash
# Builds the page, starts PostgreSQL with the schema, then fastcgi-mono-server4 and nginx on
# 127.0.0.1 (PORT, default 8080; FCGIPORT, default 9000), and prints the page's URL.
set -euo pipefail
cd "$(dirname "$0")/.."
PORT=${PORT:-8080}
FCGIPORT=${FCGIPORT:-9000}
RUN=$PWD/.run
dotnet build src/App.vbproj -nologo -v q
bash scripts/db.sh
mkdir -p "$RUN"
for pid in "$RUN"/*.pid; do
    [ -f "$pid" ] && kill "$(cat "$pid")" 2>/dev/null || true
done
sleep 1
setsid nohup fastcgi-mono-server4 /applications=/:"$PWD/src/" /socket=tcp:127.0.0.1:$FCGIPORT \
    >"$RUN/fastcgi.log" 2>&1 </dev/null &
echo $! >"$RUN/fastcgi.pid"
cat >"$RUN/nginx.conf" <<CONF
user $(id -un);
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $RUN/tmp;
    fastcgi_temp_path $RUN/tmp;
    server {
        listen 127.0.0.1:$PORT;
        root $PWD/src;
        location / {
            fastcgi_pass 127.0.0.1:$FCGIPORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
mkdir -p "$RUN/tmp"
nginx -p "$RUN" -c "$RUN/nginx.conf"
URL="http://127.0.0.1:$PORT/Radiology/RadiologyOrderAcceptance.aspx?Module=RAD"
for i in $(seq 1 60); do
    curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" && break
    sleep 1
done
echo "$URL"

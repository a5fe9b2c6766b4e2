#!/usr/bin/env bash
# Starts the refund screen: PostgreSQL (database and schema made when missing), then Mono's ASP.NET
# (fastcgi-mono-server4) behind nginx on 127.0.0.1:$PORT. Serves http://127.0.0.1:$PORT/OP/BillRefund.aspx
set -euo pipefail
cd "$(dirname "$0")"
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-9123}
RUN="$PWD/.run"
mkdir -p "$RUN"

# Database
[ -d /etc/postgresql/15/main ] || pg_createcluster 15 main
pg_ctlcluster 15 main status >/dev/null 2>&1 || pg_ctlcluster 15 main start
for i in $(seq 30); do pg_isready -q -h 127.0.0.1 && break; sleep 1; done
psql_su() { su postgres -c "psql -v ON_ERROR_STOP=1 -qtA $*"; }
[ "$(psql_su "-c \"SELECT 1 FROM pg_roles WHERE rolname = 'billrefund'\"")" = 1 ] ||
    psql_su "-c \"CREATE ROLE billrefund LOGIN PASSWORD 'billrefund'\""
[ "$(psql_su "-c \"SELECT 1 FROM pg_database WHERE datname = 'billrefund'\"")" = 1 ] ||
    psql_su "-c \"CREATE DATABASE billrefund OWNER billrefund\""
export PGPASSWORD=billrefund
db() { psql -h 127.0.0.1 -U billrefund -d billrefund -v ON_ERROR_STOP=1 -qtA "$@"; }
if [ "$(db -c "SELECT to_regclass('hospital') IS NOT NULL")" != t ]; then
    db -f src/App_Data/schema.sql
    db -f stubs/sample.sql
fi

# Site
dotnet build src/App.vbproj -nologo -v q
for p in "$RUN"/*.pid; do [ -f "$p" ] && kill "$(cat "$p")" 2>/dev/null || true; rm -f "$p"; done
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:$FCGI_PORT /printlog=False > "$RUN/mono.log" 2>&1 &
echo $! > "$RUN/mono.pid"
cat > "$RUN/nginx.conf" <<NGINX
worker_processes 1;
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log off;
    client_body_temp_path $RUN;
    server {
        listen 127.0.0.1:$PORT;
        root $PWD/src;
        location /javascript/ { alias /usr/share/javascript/; }
        location = /favicon.ico { return 204; }
        location ~* ^/(App_Data|bin|obj)/ { return 404; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
NGINX
nginx -c "$RUN/nginx.conf" -p "$RUN"
for i in $(seq 60); do
    curl -sf -o /dev/null "http://127.0.0.1:$PORT/Login.aspx" && break
    sleep 1
done
echo "Refund screen: http://127.0.0.1:$PORT/OP/BillRefund.aspx"

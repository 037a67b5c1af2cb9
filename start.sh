#!/usr/bin/env bash
# Builds the site and starts it with its services on this machine: PostgreSQL (database cas), the FTP store
# (pyftpdlib on 127.0.0.1:2121, root .run/ftp), the Mono FastCGI host (127.0.0.1:9000) and nginx (127.0.0.1:$PORT, 8080).
#   ./start.sh           start, or restart; the database gets the schema and sample data when it has none
#   ./start.sh --reset   the same, loading the schema and sample data anew (and a fresh FTP store)
#   ./start.sh --stop    stop the site's own services
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
run=$root/.run
port=${PORT:-8080}
export MONO_IOMAP=all

for name in nginx fastcgi ftp; do
    if [ -f "$run/$name.pid" ]; then kill "$(cat "$run/$name.pid")" 2>/dev/null || true; rm -f "$run/$name.pid"; fi
done
[ "${1:-}" = "--stop" ] && exit 0
sleep 1
mkdir -p "$run/tmp" "$root/src/Documents/Temp"

dotnet build "$root/src/App.vbproj" -nologo -v quiet

pg_ctlcluster 15 main start 2>/dev/null || true
psql_admin() { su postgres -c "psql -v ON_ERROR_STOP=1 -qAt $*"; }
[ "$(psql_admin "-c \"SELECT 1 FROM pg_roles WHERE rolname = 'cas'\"")" = 1 ] || psql_admin "-c \"CREATE ROLE cas LOGIN PASSWORD 'cas'\""
[ "$(psql_admin "-c \"SELECT 1 FROM pg_database WHERE datname = 'cas'\"")" = 1 ] || psql_admin "-c \"CREATE DATABASE cas OWNER cas\""
export PGPASSWORD=cas PGOPTIONS="-c client_min_messages=warning"
db() { psql -h 127.0.0.1 -U cas -d cas -v ON_ERROR_STOP=1 -qAt "$@"; }
if [ "${1:-}" = "--reset" ] || [ "$(db -c "SELECT to_regclass('hospital') IS NOT NULL")" != t ]; then
    db -f "$root/src/Database/schema.sql" -f "$root/stubs/sample-data.sql" >/dev/null
    rm -rf "$run/ftp"
fi
[ -d "$run/ftp" ] || cp -r "$root/stubs/ftp" "$run/ftp"

setsid /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -w -d "$run/ftp" -u ftpuser -P ftppass >"$run/ftp.log" 2>&1 &
echo $! >"$run/ftp.pid"
setsid fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:9000 >"$run/fastcgi.log" 2>&1 &
echo $! >"$run/fastcgi.pid"

cat >"$run/nginx.conf" <<CONF
worker_processes 1;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log $run/nginx-access.log;
    client_body_temp_path $run/tmp;
    fastcgi_temp_path $run/tmp;
    proxy_temp_path $run/tmp;
    uwsgi_temp_path $run/tmp;
    scgi_temp_path $run/tmp;
    client_max_body_size 20m;
    server {
        listen 127.0.0.1:$port;
        root $root/src;
        location /javascript/ { alias /usr/share/javascript/; }
        location /docs/ { alias $run/ftp/; }
        location /img/ { }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:9000;
        }
    }
}
CONF
nginx -c "$run/nginx.conf" -p "$run"

for _ in $(seq 60); do
    curl -fs -o /dev/null "http://127.0.0.1:$port/Login.aspx" && break
    sleep 1
done
curl -fs -o /dev/null "http://127.0.0.1:$port/Login.aspx" || { echo "the site did not answer; see $run/fastcgi.log" >&2; exit 1; }
echo "Site: http://localhost:$port/Insurance/ApproveOrRejectRequest.aspx?ReqNo=1&Pt_No=PT0001&IpNo=&DoCode=DOC01"
echo "Sign in (stand-in) on the page it sends you to: hospital H01, user ADMIN (holds ALLOW_APPROVED_AMOUNT) or CLERK."

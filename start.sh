#!/usr/bin/env bash
# Builds the site and serves it at http://127.0.0.1:$PORT/ (PORT defaults to 8080) with Debian's
# mono-fastcgi-server4 behind nginx-light, both on this machine only. Ctrl+C stops both.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8080}
run=$(mktemp -d)
dotnet build "$here/src/App.vbproj" -nologo -v q
cat > "$run/nginx.conf" <<CONF
worker_processes 1;
daemon off;
$( [ "$(id -u)" = 0 ] && echo "user root;" )
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events { worker_connections 64; }
http {
    access_log off;
    client_body_temp_path $run/body;
    fastcgi_temp_path $run/fastcgi;
    proxy_temp_path $run/proxy;
    uwsgi_temp_path $run/uwsgi;
    scgi_temp_path $run/scgi;
    server {
        listen 127.0.0.1:$port;
        root $here/src;
        charset utf-8;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass unix:$run/mono.sock;
        }
    }
}
CONF
fastcgi-mono-server4 /applications=/:"$here/src" /socket=unix:"$run/mono.sock" > "$run/mono.log" 2>&1 &
mono=$!
nginx -c "$run/nginx.conf" &
web=$!
trap 'kill $mono $web 2>/dev/null; wait 2>/dev/null; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
echo "Serving the help desk: sign in at http://127.0.0.1:$port/Login.aspx (Ctrl+C stops)"
wait

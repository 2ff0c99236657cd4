#!/bin/bash
# Builds the page, then serves it through fastcgi-mono-server4 behind nginx on 127.0.0.1 until
# stopped. PORT (default 8080) sets nginx's port; the FastCGI server listens on PORT + 1000.
set -e
cd "$(dirname "$0")"
dotnet build src/App.vbproj -nologo -v q
PORT=${PORT:-8080}
SITE=$PWD/src
CONF=$(mktemp -d)
chmod 755 "$CONF"
trap 'kill 0' EXIT
cat > "$CONF/nginx.conf" <<NGINX
daemon off;
worker_processes 1;
pid $CONF/nginx.pid;
error_log stderr;
events {}
http {
    access_log off;
    client_body_temp_path $CONF/body;
    fastcgi_temp_path $CONF/fastcgi;
    proxy_temp_path $CONF/proxy;
    uwsgi_temp_path $CONF/uwsgi;
    scgi_temp_path $CONF/scgi;
    include /etc/nginx/mime.types;
    server {
        listen 127.0.0.1:$PORT;
        root $SITE;
        location /javascript/ { root /usr/share; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$((PORT + 1000));
        }
    }
}
NGINX
fastcgi-mono-server4 /applications=/:"$SITE" /socket=tcp:127.0.0.1:$((PORT + 1000)) &
nginx -c "$CONF/nginx.conf" &
echo "Serving http://127.0.0.1:$PORT/Casualty/CANewRegistration.aspx"
wait

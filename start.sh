#!/usr/bin/env bash
# Builds the site and starts it on http://127.0.0.1:$PORT (default 8080): PostgreSQL (the database
# made from db/schema.sql when absent), fastcgi-mono-server4 on $FCGI_PORT (default 9000) and nginx.
# "bash start.sh stop" ends the web host and nginx.
set -e
cd "$(dirname "$0")"
PORT=${PORT:-8080} FCGI_PORT=${FCGI_PORT:-9000}
site=$PWD/src run=/tmp/pharmacystore-$PORT
pkill -f "nginx -c $run/nginx.conf" || true
pkill -f "fastcgi-mono-server4.*tcp:127.0.0.1:$FCGI_PORT" || true
[ "$1" = stop ] && exit 0

(cd src && npm install --no-audit --no-fund --silent && dotnet build -nologo -v q)
mkdir -p src/App_Data $run

service postgresql start >/dev/null
if ! runuser -u postgres -- psql -tAc "SELECT 1 FROM pg_database WHERE datname = 'pharmacystore'" | grep -q 1; then
    runuser -u postgres -- psql -q -c "CREATE ROLE pharmacystore LOGIN PASSWORD 'pharmacystore'" 2>/dev/null || true
    runuser -u postgres -- psql -q -c "CREATE DATABASE pharmacystore OWNER pharmacystore"
    PGPASSWORD=pharmacystore psql -q -h 127.0.0.1 -U pharmacystore pharmacystore -f db/schema.sql
fi

fastcgi-mono-server4 /applications=/:$site/ /socket=tcp:127.0.0.1:$FCGI_PORT > $run/mono.log 2>&1 &
cat > $run/nginx.conf <<CONF
pid $run/nginx.pid;
error_log $run/error.log;
events {}
http {
    include /etc/nginx/mime.types;
    access_log off;
    client_body_temp_path $run;
    fastcgi_temp_path $run;
    server {
        listen 127.0.0.1:$PORT;
        root $site;
        location = /jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css {
            alias $site/node_modules/jquery-ui/dist/themes/cupertino/jquery-ui.css;
        }
        location /jqueryui/css/cupertino/ {
            alias $site/node_modules/jquery-ui/dist/themes/cupertino/;
        }
        location / {
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
nginx -c $run/nginx.conf
for i in $(seq 60); do curl -sf -o /dev/null http://127.0.0.1:$PORT/Login.aspx && break; sleep 1; done
curl -sf -o /dev/null http://127.0.0.1:$PORT/Login.aspx || { cat $run/mono.log $run/error.log; exit 1; }
echo "Sign in at http://127.0.0.1:$PORT/Login.aspx"

#!/bin/bash
# Starts the site: PostgreSQL with the schema and the sample data, Mono's FastCGI server and nginx on 127.0.0.1.
set -e
cd "$(dirname "$0")"
ROOT=$PWD
PORT=${PORT:-8080}
RUN=/tmp/dialysis-site
mkdir -p "$RUN/nginx-temp"

pg_ctlcluster 15 main status > /dev/null || pg_ctlcluster 15 main start
runuser -u postgres -- psql -q -c "DO \$\$ BEGIN IF NOT EXISTS (SELECT FROM pg_roles WHERE rolname = 'cas') THEN CREATE ROLE cas LOGIN PASSWORD 'cas'; END IF; END \$\$;"
runuser -u postgres -- psql -tAc "SELECT 1 FROM pg_database WHERE datname = 'cas'" | grep -q 1 || runuser -u postgres -- createdb -O cas cas
export PGPASSWORD=cas
if [ -z "$(psql -h 127.0.0.1 -U cas -d cas -tAc "SELECT to_regclass('patient')")" ]; then
    psql -q -h 127.0.0.1 -U cas -d cas -v ON_ERROR_STOP=1 -f src/App_Data/schema.sql -f stubs/sample-data.sql
fi

pkill -f fastcgi-mono-server4 || true
[ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -s quit 2> /dev/null || true
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:9000 > "$RUN/fastcgi.log" 2>&1 &
cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx-error.log;
events {}
http {
    access_log $RUN/nginx-access.log;
    client_body_temp_path $RUN/nginx-temp/body;
    fastcgi_temp_path $RUN/nginx-temp/fastcgi;
    proxy_temp_path $RUN/nginx-temp/proxy;
    uwsgi_temp_path $RUN/nginx-temp/uwsgi;
    scgi_temp_path $RUN/nginx-temp/scgi;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/src;
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:9000;
        }
    }
}
CONF
nginx -c "$RUN/nginx.conf"
for i in $(seq 60); do
    curl -sf -o /dev/null "http://127.0.0.1:$PORT/SignIn.aspx" && break
    sleep 1
done
curl -sf -o /dev/null "http://127.0.0.1:$PORT/SignIn.aspx"
echo "Open http://127.0.0.1:$PORT/Dialysis/DialysisRequestIndependent.aspx?Pt_No=P0001&OPIP=OP&visitno=1&visitdate=14/12/2026&DoCode=D001&Module=DD"

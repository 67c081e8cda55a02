#!/usr/bin/env bash
# Installs what the project needs (Debian packages), builds it, brings up PostgreSQL with the
# schema and the web host (fastcgi-mono-server4 behind nginx), and prints the example's address.
set -e
cd "$(dirname "$0")/.."
packages="mono-complete mono-fastcgi-server4 nginx-light postgresql odbc-postgresql unixodbc"
if ! dpkg -s $packages > /dev/null 2>&1; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $packages
fi
dotnet build src/sammcomponentes.vbproj

service postgresql start
if ! su postgres -c "psql -lqt" | grep -qw samm; then
    su postgres -c "psql -c \"CREATE ROLE samm LOGIN PASSWORD 'samm'\"; createdb -O samm samm"
    PGPASSWORD=samm psql -q -h 127.0.0.1 -U samm samm -f db/schema.sql
fi

cat > /tmp/samm-nginx.conf <<CONF
pid /tmp/samm-nginx.pid;
error_log /tmp/samm-nginx.log;
events {}
http {
    server {
        listen 127.0.0.1:8080;
        root $PWD/src;
        location / {
            fastcgi_pass 127.0.0.1:9000;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
pkill -f fastcgi-mono-server4 || true
setsid fastcgi-mono-server4 /applications=/:$PWD/src /socket=tcp:127.0.0.1:9000 > /tmp/samm-fastcgi.log 2>&1 < /dev/null &
nginx -c /tmp/samm-nginx.conf -s reload 2> /dev/null || nginx -c /tmp/samm-nginx.conf
for i in $(seq 60); do
    curl -sf -o /dev/null "http://127.0.0.1:8080/ejemplo.aspx?p=n|0|7" && break
    sleep 2
done
echo "Example: http://127.0.0.1:8080/ejemplo.aspx?p=n|0|7"

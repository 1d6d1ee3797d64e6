#!/bin/bash
# Installs what is missing, builds, then serves the products page on 127.0.0.1:8080 through
# fastcgi-mono-server4 and nginx, with MariaDB behind it. "bash start.sh test" then runs the tests.
set -e
cd "$(dirname "$0")"
PACKAGES="mono-fastcgi-server4 mono-mcs nginx-light mariadb-server unixodbc odbc-mariadb curl"
dpkg -s $PACKAGES >/dev/null 2>&1 || { apt-get update; DEBIAN_FRONTEND=noninteractive apt-get install -y $PACKAGES; }
dotnet build src/App.vbproj
mkdir -p .run

mysqladmin ping >/dev/null 2>&1 || service mariadb start >.run/mariadb.log 2>&1
mysql -e "CREATE DATABASE IF NOT EXISTS cashout CHARACTER SET utf8mb4;
    CREATE USER IF NOT EXISTS cashout@localhost IDENTIFIED BY 'cashout';
    GRANT ALL ON cashout.* TO cashout@localhost;"
[ -n "$(mysql -N cashout -e 'SHOW TABLES')" ] || mysql cashout < src/App_Data/schema.sql

pgrep -f "applications=/:$PWD/src" >/dev/null ||
    { fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 >.run/fastcgi.log 2>&1 & }
pgrep -f "$PWD/conf/nginx.conf" >/dev/null || nginx -p "$PWD/" -c "$PWD/conf/nginx.conf"
for i in $(seq 120); do
    curl -sf -o /dev/null http://127.0.0.1:8080/products.aspx && break
    sleep 1
done
echo "The page is at http://127.0.0.1:8080/products.aspx"

if [ "$1" = test ]; then
    dotnet test tests/ProductsPageTests.vbproj
fi

#!/bin/bash
# Starts the Cancel Order Acceptance screen on this machine: MariaDB with the schema, the build,
# fastcgi-mono-server4 and nginx on 127.0.0.1. Run it again to restart what it started.
set -e
cd "$(dirname "$0")"
top=$PWD
run=$top/.run
mkdir -p "$run/temp"

mysqladmin ping --silent 2>/dev/null || service mariadb start
mysql -e "CREATE DATABASE IF NOT EXISTS cas;
  CREATE USER IF NOT EXISTS 'cas'@'localhost' IDENTIFIED BY 'cas';
  CREATE USER IF NOT EXISTS 'cas'@'127.0.0.1' IDENTIFIED BY 'cas';
  GRANT ALL ON cas.* TO 'cas'@'localhost';
  GRANT ALL ON cas.* TO 'cas'@'127.0.0.1';"
mysql cas < db/schema.sql

dotnet build src/App.vbproj -nologo -v q

[ -f "$run/nginx.pid" ] && nginx -p "$run/" -c "$top/conf/nginx.conf" -s stop 2>/dev/null || true
[ -f "$run/fastcgi.pid" ] && kill "$(cat "$run/fastcgi.pid")" 2>/dev/null || true
sleep 1
nohup fastcgi-mono-server4 /applications=/:"$top/src" /socket=tcp:127.0.0.1:9000 > "$run/fastcgi.log" 2>&1 &
echo $! > "$run/fastcgi.pid"
nginx -p "$run/" -c "$top/conf/nginx.conf"

for i in $(seq 60); do
  curl -sf -o /dev/null http://127.0.0.1:8080/Login.aspx && break
  sleep 1
done
curl -sf -o /dev/null http://127.0.0.1:8080/Login.aspx
echo "The screen: http://127.0.0.1:8080/Radiology/CancelOrderAcceptance.aspx (sign in at http://127.0.0.1:8080/Login.aspx)"

#!/usr/bin/env bash
# Installs what the page needs, starts MariaDB, loads the schema, builds the page and serves it behind nginx at
# http://127.0.0.1:8080/LinkOtherSystem_LinkiNetLogaSetting.aspx. Run again, it restarts the servers.
set -euo pipefail
cd "$(dirname "$0")"
site=$PWD/src
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-fastcgi-server4 nginx-light mariadb-server curl
service mariadb start
mysql <<SQL
CREATE DATABASE IF NOT EXISTS posbackoffice;
CREATE USER IF NOT EXISTS 'posbackoffice'@'localhost' IDENTIFIED BY 'posbackoffice';
GRANT ALL ON posbackoffice.* TO 'posbackoffice'@'localhost';
SQL
mysql posbackoffice <src/App_Data/schema.sql
dotnet build src/App.vbproj
cat >/etc/nginx/sites-enabled/posbackoffice <<CONF
server {
  listen 127.0.0.1:8080;
  root $site;
  location / {
    fastcgi_pass 127.0.0.1:9000;
    include /etc/nginx/fastcgi_params;
    fastcgi_param PATH_INFO "";
    fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
  }
}
CONF
pkill -f fastcgi-mono-server4 || true
PATH=$PWD/stubs:$PATH setsid fastcgi-mono-server4 /applications=/:$site/ /socket=tcp:127.0.0.1:9000 \
  >/tmp/posbackoffice-fastcgi.log 2>&1 </dev/null &
service nginx restart
# the first request compiles the page
for _ in $(seq 60); do
  curl -sf http://127.0.0.1:8080/LinkOtherSystem_LinkiNetLogaSetting.aspx >/dev/null && exit 0
  sleep 2
done
echo "the page did not answer; see /tmp/posbackoffice-fastcgi.log" >&2
exit 1

#!/usr/bin/env bash
# Builds the site and serves it on http://127.0.0.1:8080/: Mono's FastCGI server runs src/ behind nginx.
set -e
cd "$(dirname "$0")"
dotnet build src/App.vbproj
site="$(pwd)/src"
conf="$(mktemp -d)"
cat > "$conf/nginx.conf" <<NGINX
daemon off;
pid $conf/nginx.pid;
error_log stderr;
events {}
http {
  access_log off;
  server {
    listen 127.0.0.1:8080;
    root $site;
    location / {
      include /etc/nginx/fastcgi.conf;
      fastcgi_pass 127.0.0.1:9000;
    }
  }
}
NGINX
MONO_IOMAP=all fastcgi-mono-server4 "/applications=/:$site/" /socket=tcp:127.0.0.1:9000 &
trap 'kill $!' EXIT
nginx -c "$conf/nginx.conf"

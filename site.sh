#!/bin/bash
# Builds and serves the site on 127.0.0.1 (nginx with basic sign-in in front of Mono's fastcgi-mono-server4),
# stops it, or runs all tests against it.   Usage: ./site.sh start | stop | test
# Settings: PORT (the page's port, default 8080), FCGI_PORT (nginx to Mono, default 9000).
set -e
cd "$(dirname "$0")"
ROOT=$PWD RUN=$PWD/.run
export PORT=${PORT:-8080} FCGI_PORT=${FCGI_PORT:-9000}

start() {
  dotnet build src/App.vbproj -nologo -v q
  mkdir -p "$RUN"
  cat > "$RUN/nginx.conf" <<CONF
pid $RUN/nginx.pid;
error_log $RUN/nginx.log;
events {}
http {
  access_log off;
  client_body_temp_path $RUN;
  fastcgi_temp_path $RUN;
  server {
    listen 127.0.0.1:$PORT;
    root $ROOT/src;
    auth_basic "Security";
    auth_basic_user_file $ROOT/stubs/users;
    location ~* ^/(App_Data|bin|obj)/ { return 404; }
    location / {
      fastcgi_pass 127.0.0.1:$FCGI_PORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
      fastcgi_param PATH_INFO "";
    }
  }
}
CONF
  PATH=$ROOT/stubs:$PATH fastcgi-mono-server4 /applications=/:"$ROOT/src/" /socket=tcp:127.0.0.1:$FCGI_PORT > "$RUN/mono.log" 2>&1 &
  echo $! > "$RUN/mono.pid"
  nginx -e "$RUN/nginx.log" -c "$RUN/nginx.conf"
  for i in $(seq 120); do
    curl -sf -u admin:admin -o /dev/null "http://127.0.0.1:$PORT/mobileaccess.aspx" && break
    sleep 1
  done
  echo "The page: http://127.0.0.1:$PORT/mobileaccess.aspx   (stop the site with: ./site.sh stop)"
}

stop() {
  nginx -e "$RUN/nginx.log" -c "$RUN/nginx.conf" -s stop || true
  kill "$(cat "$RUN/mono.pid")" || true
}

case "$1" in
  start) start ;;
  stop) stop ;;
  test)
    dotnet build tests/Tests.vbproj -nologo -v q
    mkdir -p "$RUN" && cp src/App_Data/Data.xml "$RUN/Data.xml"
    trap 'stop; cp "$RUN/Data.xml" src/App_Data/Data.xml' EXIT
    start
    mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe tests/bin/Tests.dll ;;
  *) echo "Usage: ./site.sh start | stop | test"; exit 2 ;;
esac

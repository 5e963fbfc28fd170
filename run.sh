#!/bin/bash
# ./run.sh start  installs what is missing, builds, serves the app on 127.0.0.1 and prints its address
# ./run.sh test   the same, then builds and runs the tests against the served app, and stops it
# ./run.sh stop   stops the app
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD
PORT=${PORT:-8087}                    # nginx, the address to open
FASTCGI_PORT=${FASTCGI_PORT:-9087}    # Mono's ASP.NET behind it
HOST=$ROOT/.host                      # the servers' config, pids, temp files and logs
export APP_URL=http://127.0.0.1:$PORT

install() {
    local missing="" package
    for package in mono-runtime mono-devel libmono-system-web4.0-cil libmono-system-web-extensions4.0-cil \
        libmono-sqlite4.0-cil mono-fastcgi-server4 nginx-light sqlite3 binutils-mingw-w64-x86-64 cpp curl; do
        dpkg -s "$package" > /dev/null 2>&1 || missing="$missing $package"
    done
    if [ -n "$missing" ]; then
        apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
    fi
    (cd src && npm ci --no-audit --no-fund)
}

build() {
    dotnet build src/App.vbproj -nologo
    dotnet build stubs/Login.vbproj -nologo
    [ -f src/App_Data/EMR.db ] || sqlite3 src/App_Data/EMR.db < src/App_Data/schema.sql
}

stop() {
    local server
    for server in nginx fastcgi; do
        if [ -f "$HOST/$server.pid" ]; then
            kill "$(cat "$HOST/$server.pid")" 2> /dev/null || true
            rm -f "$HOST/$server.pid"
        fi
    done
}

start() {
    stop
    mkdir -p "$HOST/tmp"
    cat > "$HOST/nginx.conf" <<CONF
daemon off;
pid $HOST/nginx.pid;
error_log $HOST/nginx.log;
events {}
http {
    access_log off;
    client_body_temp_path $HOST/tmp/body;
    fastcgi_temp_path $HOST/tmp/fastcgi;
    proxy_temp_path $HOST/tmp/proxy;
    uwsgi_temp_path $HOST/tmp/uwsgi;
    scgi_temp_path $HOST/tmp/scgi;
    server {
        listen 127.0.0.1:$PORT;
        root $ROOT/src;
        location ~ ^/(App_Data|bin)/ { return 404; }
        location / {
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_pass 127.0.0.1:$FASTCGI_PORT;
        }
    }
}
CONF
    setsid fastcgi-mono-server4 /applications=/:"$ROOT/src/" /socket=tcp:127.0.0.1:$FASTCGI_PORT \
        > "$HOST/fastcgi.log" 2>&1 < /dev/null &
    echo $! > "$HOST/fastcgi.pid"
    setsid nginx -p "$HOST" -c "$HOST/nginx.conf" > /dev/null 2>&1 < /dev/null &
    for _ in $(seq 60); do
        if curl -s -o /dev/null -f "$APP_URL/Login.aspx"; then
            echo "Sign in at $APP_URL/Login.aspx, then open $APP_URL/EMR/PendingApproval.aspx?DOCODE=<doctor code>"
            return
        fi
        sleep 1
    done
    echo "the app did not start; see $HOST" >&2
    exit 1
}

case "${1:-}" in
    start) install; build; start ;;
    stop) stop ;;
    test)
        install; build
        trap stop EXIT
        start
        dotnet build tests/Tests.vbproj -nologo
        mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" tests/bin/Tests.dll ;;
    *) echo "usage: $0 start|stop|test" >&2; exit 2 ;;
esac

#!/usr/bin/env bash
# The finance home page on Mono (fastcgi-mono-server4) behind nginx, on 127.0.0.1.
#   scripts/site.sh start   install, build, make the database with the sample data, start the site, print the sign-in URL
#   scripts/site.sh stop    stop the site
#   scripts/site.sh test    install, build, make the test database, start the site, run the tests, stop the site
set -euo pipefail
cd "$(dirname "$0")/.."
SITE=$PWD
PORT=${FA_PORT:-8089}
FCGI_PORT=${FA_FCGI_PORT:-9089}
RUN=${TMPDIR:-/tmp}/fa-site-$PORT
BASE_URL=http://127.0.0.1:$PORT/

build() {
    bash scripts/install.sh
    dotnet build src/App.vbproj -nologo -v q
    dotnet build stubs/Stubs.vbproj -nologo -v q
}

database() {
    mkdir -p App_Data
    rm -f App_Data/fa.db App_Data/fa.log
    cat db/schema.sql db/sample.sql | sqlite3 App_Data/fa.db
}

stop() {
    for pid in "$RUN/nginx.pid" "$RUN/mono.pid"; do
        [ -f "$pid" ] && kill "$(cat "$pid")" 2>/dev/null || true
        rm -f "$pid"
    done
}

start() {
    stop
    mkdir -p "$RUN"
    sed -e "s#@RUN@#$RUN#g; s#@SITE@#$SITE#g; s#@PORT@#$PORT#g; s#@FCGI_PORT@#$FCGI_PORT#g" host/nginx.conf > "$RUN/nginx.conf"
    nohup fastcgi-mono-server4 /applications=/:"$SITE"/ /socket=tcp:127.0.0.1:"$FCGI_PORT" > "$RUN/mono.log" 2>&1 < /dev/null &
    echo $! > "$RUN/mono.pid"
    nginx -c "$RUN/nginx.conf" -p "$RUN"
    for _ in $(seq 120); do
        [ "$(curl -s -o /dev/null -w '%{http_code}' "${BASE_URL}stubs/SignIn.aspx")" = 302 ] && return 0
        sleep 1
    done
    echo "the site did not start; see $RUN/mono.log" >&2
    return 1
}

case "${1:-}" in
    start)
        build
        database
        start
        echo "Sign in: ${BASE_URL}stubs/SignIn.aspx?UserCode=U1&UserName=arao&UserRealName=ANITA%20RAO&Designation=CONSULTANT&DoCode=D1&OutletCode=OU1"
        ;;
    stop)
        stop
        ;;
    test)
        build
        database
        start
        trap stop EXIT
        FA_BASE_URL=$BASE_URL FA_APP_DATA=$SITE/App_Data dotnet test tests/Tests.vbproj -nologo
        ;;
    *)
        echo "usage: scripts/site.sh start|stop|test" >&2
        exit 2
        ;;
esac

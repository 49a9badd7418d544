#!/usr/bin/env bash
# bash run.sh start: installs what is missing, builds, and serves the page at
#   http://127.0.0.1:8080/Pharmacy/PharmacySearch.aspx (PostgreSQL with db/schema.sql, Mono FastCGI, nginx).
# bash run.sh test: the same, then the tests; it stops what it started at the end.
# bash run.sh stop: stops what start started.
set -euo pipefail
cd "$(dirname "$0")"
root=$PWD
run=$root/.run
pgbin=$(ls -d /usr/lib/postgresql/*/bin 2>/dev/null | tail -n 1)

install() {
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends \
        mono-complete mono-fastcgi-server4 nginx-light postgresql llvm
    pgbin=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
    npm ci --no-audit --no-fund
    dotnet build src/App.vbproj
}

stop() {
    [ -f "$run/nginx.pid" ] && kill "$(cat "$run/nginx.pid")" 2>/dev/null || true
    [ -f "$run/mono.pid" ] && kill "$(cat "$run/mono.pid")" 2>/dev/null || true
    if [ -f "$run/pgdata" ]; then
        runuser -u postgres -- "$pgbin/pg_ctl" -D "$(cat "$run/pgdata")" -m fast stop > /dev/null 2>&1 || true
        rm -rf "$(cat "$run/pgdata")"
    fi
    rm -f "$run/nginx.pid" "$run/mono.pid" "$run/pgdata"
}

wait_port() {
    for _ in $(seq 60); do (echo > "/dev/tcp/127.0.0.1/$1") 2>/dev/null && return 0; sleep 1; done
    echo "nothing answers on 127.0.0.1:$1" >&2; return 1
}

start() {
    stop
    mkdir -p "$run"
    # A fresh PostgreSQL cluster on 127.0.0.1:5433 each start, in a folder that the postgres user can reach.
    pgdata=$(mktemp -d /tmp/pharmacy-pg.XXXXXX)
    chown postgres "$pgdata"
    echo "$pgdata" > "$run/pgdata"
    runuser -u postgres -- "$pgbin/initdb" -D "$pgdata" -A trust -U postgres > /dev/null
    runuser -u postgres -- "$pgbin/pg_ctl" -D "$pgdata" -l "$pgdata/server.log" -w \
        -o "-p 5433 -k $pgdata -c listen_addresses=127.0.0.1" start
    psql -h 127.0.0.1 -p 5433 -U postgres -q -c "CREATE DATABASE mediware"
    psql -h 127.0.0.1 -p 5433 -U postgres -q -d mediware -v ON_ERROR_STOP=1 -f db/schema.sql
    nohup fastcgi-mono-server4 /applications=/:"$root/src" /socket=tcp:127.0.0.1:9000 > "$run/mono.log" 2>&1 &
    echo $! > "$run/mono.pid"
    wait_port 9000
    nginx -p "$root/" -c host/nginx.conf -e "$run/nginx-error.log"
    wait_port 8080
    echo "Serving http://127.0.0.1:8080/Pharmacy/PharmacySearch.aspx"
}

case "${1:-}" in
    start) install; start ;;
    test) install; start; trap stop EXIT; dotnet test tests/Tests.vbproj ;;
    stop) stop ;;
    *) echo "usage: bash run.sh start|test|stop" >&2; exit 2 ;;
esac

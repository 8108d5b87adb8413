#!/usr/bin/env bash
# Installs, builds, serves and tests the purchase order list.
#   ./run.sh install   Debian packages the build, the host and the tests need
#   ./run.sh start     build, start PostgreSQL (schema and data the first time),
#                      fastcgi-mono-server4 and nginx on 127.0.0.1, print the sign-in address
#   ./run.sh stop      stop what start started
#   ./run.sh test      build, load a fresh database, start the host, run the tests, stop
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$(pwd)
RUN=$ROOT/.run
PGPORT=5433          # as in src/web.config and tests/App.config
FCGIPORT=9123
WEBPORT=8080
DB=pharmacystore
PGBIN=/usr/lib/postgresql/15/bin
PGDATA=/tmp/pharmacystore-pgdata   # outside the checkout: the postgres user must reach it
export MONO_IOMAP=all DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1

install() {
  export DEBIAN_FRONTEND=noninteractive
  apt-get update -q
  apt-get install -y -q --no-install-recommends mono-complete mono-fastcgi-server4 nginx-light \
    binutils-mingw-w64-x86-64 libjs-jquery postgresql-15 postgresql-client-15 curl ca-certificates
}

build() {
  dotnet build "$ROOT/stubs/Login.vbproj" -nologo -v q
}

psql_() { psql -h 127.0.0.1 -p $PGPORT -U postgres -v ON_ERROR_STOP=1 -q "$@"; }

db_start() {
  if [ ! -d "$PGDATA" ]; then
    mkdir -p "$PGDATA" && chown postgres "$PGDATA"
    su postgres -c "$PGBIN/initdb -D '$PGDATA' -A trust -U postgres" >/dev/null
  fi
  if ! su postgres -c "$PGBIN/pg_ctl -D '$PGDATA' status" >/dev/null 2>&1; then
    su postgres -c "$PGBIN/pg_ctl -D '$PGDATA' -o '-p $PGPORT -k /tmp -c listen_addresses=127.0.0.1' -l '$PGDATA/log' -w start" >/dev/null
  fi
}

db_load() {
  PGOPTIONS='-c client_min_messages=warning' psql_ -d postgres -c "DROP DATABASE IF EXISTS $DB" -c "CREATE DATABASE $DB"
  psql_ -d $DB -o /dev/null -f db/schema.sql -f db/data.sql
}

host_start() {
  mkdir -p "$RUN/nginx"
  cat > "$RUN/nginx/nginx.conf" <<CONF
user $(id -un);
pid $RUN/nginx/nginx.pid;
error_log $RUN/nginx/error.log;
events { worker_connections 64; }
http {
  access_log off;
  client_body_temp_path $RUN/nginx/body;
  fastcgi_temp_path $RUN/nginx/fastcgi;
  proxy_temp_path $RUN/nginx/proxy;
  uwsgi_temp_path $RUN/nginx/uwsgi;
  scgi_temp_path $RUN/nginx/scgi;
  client_max_body_size 8m;
  include /etc/nginx/mime.types;
  server {
    listen 127.0.0.1:$WEBPORT;
    root $ROOT/src;
    location /javascript/jquery/ { alias /usr/share/javascript/jquery/; }
    location ~* ^/img/(.+)\$ { alias $ROOT/src/img/\$1; }
    location / {
      fastcgi_pass 127.0.0.1:$FCGIPORT;
      include /etc/nginx/fastcgi_params;
      fastcgi_param PATH_INFO "";
      fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
    }
  }
}
CONF
  if ! [ -f "$RUN/fastcgi.pid" ] || ! kill -0 "$(cat "$RUN/fastcgi.pid")" 2>/dev/null; then
    nohup fastcgi-mono-server4 /applications=/:"$ROOT/src" /socket=tcp:127.0.0.1:$FCGIPORT \
      > "$RUN/fastcgi.log" 2>&1 &
    echo $! > "$RUN/fastcgi.pid"
  fi
  if [ -f "$RUN/nginx/nginx.pid" ] && kill -0 "$(cat "$RUN/nginx/nginx.pid")" 2>/dev/null; then
    nginx -c "$RUN/nginx/nginx.conf" -s reload
  else
    nginx -c "$RUN/nginx/nginx.conf"
  fi
  # The first request compiles the master page; wait until the sign-in page answers.
  for _ in $(seq 1 60); do
    curl -sf -o /dev/null "http://127.0.0.1:$WEBPORT/Login.aspx" && return 0
    sleep 1
  done
  echo "the host did not answer; see $RUN/fastcgi.log" >&2; return 1
}

stop() {
  [ -f "$RUN/nginx/nginx.pid" ] && nginx -c "$RUN/nginx/nginx.conf" -s stop 2>/dev/null || true
  [ -f "$RUN/fastcgi.pid" ] && kill "$(cat "$RUN/fastcgi.pid")" 2>/dev/null || true
  rm -f "$RUN/fastcgi.pid"
  [ -d "$PGDATA" ] && su postgres -c "$PGBIN/pg_ctl -D '$PGDATA' -m fast stop" >/dev/null 2>&1 || true
}

case "${1:-}" in
  install) install ;;
  start)
    build
    fresh=0; [ -d "$PGDATA" ] || fresh=1
    db_start
    [ $fresh = 1 ] && db_load
    host_start
    echo "Sign in at http://127.0.0.1:$WEBPORT/Login.aspx (user codes: ANITA, BIMAL, CARLA)" ;;
  stop) stop ;;
  test)
    build
    db_start; db_load
    host_start
    trap stop EXIT
    SITE_URL=http://127.0.0.1:$WEBPORT dotnet test tests/Tests.vbproj -nologo ;;
  *) sed -n '2,7p' "$0"; exit 2 ;;
esac

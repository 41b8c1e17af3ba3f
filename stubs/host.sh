#!/usr/bin/env bash
# Stands in for the hospital's IIS and Oracle servers on this machine (run as root):
#   start  builds the site, starts PostgreSQL (a cluster of its own under $RUN, port 5439) with
#          src/App_Data/schema.sql loaded, fastcgi-mono-server4 and nginx (stubs/nginx.conf),
#          and prints the address to open
#   stop   stops them and removes $RUN
#   test   start, load tests/data.sql, run the tests (dotnet test), stop
set -eu
top=$(cd "$(dirname "$0")/.." && pwd)
RUN=${RUN:-/tmp/emr-site}
pgbin=$(ls -d /usr/lib/postgresql/*/bin | sort -V | tail -n 1)
pg() { runuser -u postgres -- "$pgbin/$@"; }
psql_emr() { psql -q -v ON_ERROR_STOP=1 -h 127.0.0.1 -p 5439 -U postgres -d emr "$@"; }

start() {
  stop
  dotnet build "$top/src/App.vbproj" -nologo -v q
  mkdir -p "$RUN/tmp" && chown postgres "$RUN"
  pg initdb -D "$RUN/pg" -A trust -U postgres >/dev/null
  pg pg_ctl -D "$RUN/pg" -l "$RUN/pg.log" -w -o "-p 5439 -k $RUN -c listen_addresses=127.0.0.1" start >/dev/null
  psql -q -h 127.0.0.1 -p 5439 -U postgres -d postgres -c "CREATE DATABASE emr"
  psql_emr -f "$top/src/App_Data/schema.sql"
  (cd "$RUN" && exec fastcgi-mono-server4 /applications=/:"$top/src" /socket=tcp:127.0.0.1:9089 >"$RUN/mono.log" 2>&1) &
  echo $! >"$RUN/mono.pid"
  nginx -c "$top/stubs/nginx.conf" -p "$RUN/"
  for _ in $(seq 60); do curl -s -o /dev/null http://127.0.0.1:8089/ErrorForm.aspx && break; sleep 1; done
  echo "Site: http://127.0.0.1:8089/SignIn.aspx?UserCode=DOC1&UserName=Doctor&HoCode=H1&DoCode=D01"
}

# The pid in the file, while that process is still the named program.
running() { [ -f "$RUN/$2.pid" ] && grep -qa "$1" "/proc/$(cat "$RUN/$2.pid")/cmdline" 2>/dev/null; }

stop() {
  running nginx nginx && nginx -c "$top/stubs/nginx.conf" -p "$RUN/" -s stop
  if running fastcgi-mono-server4 mono; then
    kill "$(cat "$RUN/mono.pid")"
    while running fastcgi-mono-server4 mono; do sleep 0.2; done
  fi
  [ -d "$RUN/pg" ] && pg pg_ctl -D "$RUN/pg" -m fast -w stop >/dev/null 2>&1 || true
  rm -rf "$RUN"
}

case "${1:-}" in
  start) start ;;
  stop) stop ;;
  test)
    start
    trap stop EXIT
    psql_emr -f "$top/tests/data.sql"
    dotnet test "$top/tests/Tests.vbproj" -nologo ;;
  *) echo "usage: $0 start|stop|test"; exit 2 ;;
esac

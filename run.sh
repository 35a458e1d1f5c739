#!/usr/bin/env bash
# Sets up, builds and runs the Donor Registration screen on this machine (Debian):
#   ./run.sh start   install what is missing, build, create the database, start the site and the stand-ins
#   ./run.sh test    the same, then run every test, stop what it started; non-zero on any failure
#   ./run.sh stop    stop the site, the stand-ins and the database
set -euo pipefail
cd "$(dirname "$0")"
ROOT=$PWD RUN=$PWD/.run
PORT=${PORT:-8080} SMS_PORT=${SMS_PORT:-8081} FCGI_PORT=${FCGI_PORT:-9000}
export MONO_IOMAP=all
mkdir -p "$RUN"

install() {
  local pkgs="mono-runtime mono-fastcgi-server4 nginx-light postgresql chromium" missing=""
  for p in $pkgs; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
  if [ -n "$missing" ]; then
    apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing >"$RUN/apt.log"
  fi
}

build() {
  npm install --no-audit --no-fund --loglevel=error
  local ui=src/ASPX/jqueryui
  mkdir -p $ui/js $ui/css/cupertino
  cp node_modules/jquery/jquery.min.js node_modules/jquery-ui-dist/jquery-ui.min.js $ui/js/
  cp -r node_modules/jquery-ui/themes/cupertino/images $ui/css/cupertino/
  cp node_modules/jquery-ui/themes/cupertino/jquery-ui.css $ui/css/cupertino/jquery-ui-1.10.0.custom.css
  # the page's static markup as a Win32 resource: type 0xEBB, name 101, language 0
  mkdir -p src/obj
  python3 - src/ASP/DonorRegistration.aspx.resource src/obj/DonorRegistration.res <<'PY'
import struct, sys
data = open(sys.argv[1], 'rb').read()
empty = struct.pack('<II4HI2H2I', 0, 32, 0xFFFF, 0, 0xFFFF, 0, 0, 0, 0, 0, 0)
head = struct.pack('<II4HI2H2I', len(data), 32, 0xFFFF, 0x0EBB, 0xFFFF, 101, 0, 0x0030, 0, 0, 0)
open(sys.argv[2], 'wb').write(empty + head + data + b'\0' * (-len(data) % 4))
PY
  dotnet build src/App.vbproj -nologo -v q
  dotnet build stubs/SmsGateway.vbproj -nologo -v q
}

database() {
  pg_ctlcluster $(pg_lsclusters -h | awk "NR == 1 {print \$1, \$2}") start 2>/dev/null || true
  runuser -u postgres -- psql -q -c "SET client_min_messages = warning" -v ON_ERROR_STOP=1 -c "DROP DATABASE IF EXISTS bloodbank WITH (FORCE)" -c "DROP ROLE IF EXISTS bloodbank" \
    -c "CREATE ROLE bloodbank LOGIN PASSWORD 'bloodbank'" -c "CREATE DATABASE bloodbank OWNER bloodbank"
  PGPASSWORD=bloodbank psql -q -h 127.0.0.1 -U bloodbank -d bloodbank -v ON_ERROR_STOP=1 \
    -v sms_url="http://127.0.0.1:$SMS_PORT/ChatbotService.aspx" -f src/Database/BloodBank.sql
}

start() {
  stop 2>/dev/null || true
  install; build; database
  sed -e "s#@PORT@#$PORT#; s#@ROOT@#$ROOT/src#; s#@FCGI_PORT@#$FCGI_PORT#; s#@RUN@#$RUN#" tools/nginx.conf >"$RUN/nginx.conf"
  nginx -c "$RUN/nginx.conf"
  setsid fastcgi-mono-server4 --applications=/ASPX:"$ROOT/src/ASPX" --socket=tcp:127.0.0.1:$FCGI_PORT >"$RUN/fastcgi.log" 2>&1 &
  echo $! >"$RUN/fastcgi.pid"
  SMS_PORT=$SMS_PORT setsid mono stubs/bin/SmsGateway.exe >"$RUN/sms.log" 2>&1 &
  echo $! >"$RUN/sms.pid"
  for i in $(seq 60); do
    curl -s -o /dev/null "http://127.0.0.1:$PORT/ASPX/SignIn.aspx" && break; sleep 1
  done
  echo "Open http://127.0.0.1:$PORT/ASPX/BloodBank/DonorRegistration.aspx?gobackto= and sign in as user U1 at hospital H1 (H2 asks for an OTP)."
  echo "Messages sent by the SMS gateway stand-in: http://127.0.0.1:$SMS_PORT/"
}

stop() {
  for f in fastcgi sms; do [ -f "$RUN/$f.pid" ] && kill -- -"$(cat "$RUN/$f.pid")" 2>/dev/null; rm -f "$RUN/$f.pid"; done
  [ -f "$RUN/nginx.pid" ] && nginx -c "$RUN/nginx.conf" -s stop 2>/dev/null
  pg_ctlcluster $(pg_lsclusters -h | awk "NR == 1 {print \$1, \$2}") stop 2>/dev/null || true
}

case "${1:-}" in
  start) start ;;
  stop) stop ;;
  test)
    start
    status=0
    SITE="http://127.0.0.1:$PORT" SMS="http://127.0.0.1:$SMS_PORT" dotnet test tests/Tests.vbproj -nologo | tee "$RUN/test.log" || status=$?
    stop
    sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\),.*/\2 passed, \1 failed/p' "$RUN/test.log"
    exit $status ;;
  *) echo "usage: $0 start|test|stop" >&2; exit 2 ;;
esac

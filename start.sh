#!/bin/bash
# Installs what is missing, builds, loads the database and starts PostgreSQL,
# fastcgi-mono-server4 and nginx on 127.0.0.1:8080.   ./start.sh stop: stops the last two.
set -e
cd "$(dirname "$0")"
run=$PWD/.run
if [ "$1" = stop ]; then
    [ -f "$run/nginx.pid" ] && nginx -p "$run/" -c "$PWD/host/nginx.conf" -s stop || true
    [ -f "$run/mono.pid" ] && kill "$(cat "$run/mono.pid")" 2>/dev/null || true
    rm -f "$run/mono.pid"
    exit 0
fi

need=""
for p in mono-fastcgi-server4 nginx-light postgresql $EXTRA_PACKAGES; do
    dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q --no-install-recommends $need
fi
[ node_modules/.package-lock.json -nt package-lock.json ] || npm ci --no-audit --no-fund

# Build: App.dll and Npgsql into src/bin, the npm files to the paths the page names.
dotnet build src/App.vbproj -nologo -v q
copy() { mkdir -p "$(dirname "src/$2")"; cp -r "node_modules/$1" "src/$2"; }
copy jquery/tmp/jquery.js Scripts/jquery.js
copy jquery-ui-dist/jquery-ui.js Scripts/jquery-ui.js
copy jquery-ui-themes/themes/cupertino/jquery-ui.css jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css
copy jquery-ui-themes/themes/cupertino/images/. jqueryui/css/cupertino/images
# The picker with the date parser and mouse wheel it needs, in the one file the page loads.
(cd node_modules && cat php-date-formatter/js/php-date-formatter.js jquery-mousewheel/jquery.mousewheel.js \
    jquery-datetimepicker/jquery.datetimepicker.js) >src/Scripts/jquery.datetimepicker.js
copy jquery-datetimepicker/build/jquery.datetimepicker.min.css CSS/jquery.datetimepicker.css
copy moment/moment.js Scripts/momentjs/moment.js
copy jquery-blockui/jquery.blockUI.js scripts/jquery.blockUI.js
copy jquery-ui-timepicker-addon/dist/jquery-ui-timepicker-addon.js Scripts/timepicker.js

# Database: role, database, schema and master data (each safe to run again).
cluster=$(pg_lsclusters -h | head -n 1 | awk '{print $1 " " $2}')
pg_ctlcluster $cluster start 2>/dev/null || true
sql() { su postgres -c "psql -q -v ON_ERROR_STOP=1 $*"; }
sql "-tAc \"SELECT 1 FROM pg_roles WHERE rolname = 'cas'\"" | grep -q 1 || sql "-c \"CREATE ROLE cas LOGIN PASSWORD 'cas'\""
sql "-tAc \"SELECT 1 FROM pg_database WHERE datname = 'cas'\"" | grep -q 1 || sql "-c \"CREATE DATABASE cas OWNER cas\""
PGPASSWORD=cas psql -q -h 127.0.0.1 -U cas -d cas -v ON_ERROR_STOP=1 -f src/App_Data/schema.sql -f src/App_Data/masters.sql

# Host: fastcgi-mono-server4 (with stubs/vbnc on its PATH) behind nginx.
"$0" stop
mkdir -p "$run/tmp"
PATH="$PWD/stubs:$PATH" MONO_IOMAP=all setsid fastcgi-mono-server4 /applications=/:"$PWD/src" \
    /socket=tcp:127.0.0.1:9000 >"$run/mono.log" 2>&1 &
echo $! >"$run/mono.pid"
nginx -p "$run/" -c "$PWD/host/nginx.conf"
url="http://127.0.0.1:8080/NS/NSSurgicalSiteInfection.aspx?Pt_No=P1&IpNo=IP1&DoCode=D1"
for i in $(seq 120); do
    curl -sf -o /dev/null "$url" && break
    sleep 1
done
echo "The SSI form: $url"

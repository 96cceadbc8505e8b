#!/bin/bash
# Installs what is missing, builds, starts the stack, runs the tests and stops what it started.
set -e
cd "$(dirname "$0")"
pg_was_up=$(pg_lsclusters -h 2>/dev/null | grep -c online || true)
stop() {
    ./start.sh stop
    [ "$pg_was_up" != 0 ] || pg_ctlcluster $(pg_lsclusters -h | head -n 1 | awk '{print $1 " " $2}') stop || true
}
trap stop EXIT
EXTRA_PACKAGES="chromium chromium-driver" ./start.sh
dotnet test tests/SsiTests.vbproj

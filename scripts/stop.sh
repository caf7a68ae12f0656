#!/usr/bin/env bash
# Stops what scripts/start.sh and scripts/db-setup.sh started.
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
[ -f run/nginx.pid ] && nginx -p "$top/" -c run/nginx.conf -e run/nginx-error.log -s stop
[ -f run/fastcgi.pid ] && kill "$(cat run/fastcgi.pid)" 2>/dev/null
rm -f run/fastcgi.pid
if [ -f run/pg-started ]; then
    if [ "$(id -u)" = 0 ]; then runuser -u postgres -- pg_ctlcluster 15 main stop; else sudo -u postgres pg_ctlcluster 15 main stop; fi
    rm -f run/pg-started
fi
exit 0

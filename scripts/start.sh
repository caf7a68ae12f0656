#!/usr/bin/env bash
# Builds the site, loads the database, links the client libraries and starts fastcgi-mono-server4
# (127.0.0.1:FCGI_PORT, default 9001) behind nginx (http://127.0.0.1:SITE_PORT, default 8080).
# scripts/stop.sh stops them.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
port=${SITE_PORT:-8080}
fcgi=${FCGI_PORT:-9001}
dotnet build src/App.vbproj -nologo -v q
bash scripts/db-setup.sh
# jQuery, jQuery UI and its cupertino theme from Debian's packages (git-ignored links).
mkdir -p src/js src/jqueryui/css/cupertino run/tmp
ln -sfn /usr/share/javascript/jquery/jquery.js src/js/jquery.js
ln -sfn /usr/share/javascript/jquery-ui/jquery-ui.js src/js/jquery-ui.js
ln -sfn /usr/share/javascript/jquery-ui-themes/cupertino/jquery-ui.css src/jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css
ln -sfn /usr/share/javascript/jquery-ui-themes/cupertino/images src/jqueryui/css/cupertino/images
MONO_IOMAP=all nohup fastcgi-mono-server4 /applications=/:"$top/src" /socket=tcp:127.0.0.1:$fcgi \
    /logfile="$top/run/fastcgi.log" /loglevels=Standard > run/fastcgi.out 2>&1 &
echo $! > run/fastcgi.pid
sed "s/127.0.0.1:8080/127.0.0.1:$port/; s/127.0.0.1:9001/127.0.0.1:$fcgi/" scripts/nginx.conf > run/nginx.conf
nginx -p "$top/" -c run/nginx.conf -e run/nginx-error.log
# Wait until the site answers (nginx gives 502 until the FastCGI server listens).
for i in $(seq 120); do
    (exec 3<>/dev/tcp/127.0.0.1/$port && printf 'GET /SignIn.aspx HTTP/1.0\r\n\r\n' >&3 && head -n 1 <&3 | grep -q ' 200') 2>/dev/null && break
    sleep 0.5
done
echo "Site: http://127.0.0.1:$port/IP/DischargeBilling.aspx"
echo "Sign in (no password): http://127.0.0.1:$port/SignIn.aspx?user=ADMIN"

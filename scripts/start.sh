#!/usr/bin/env bash
# Builds the site, loads the database, links the client libraries and starts fastcgi-mono-server4
# (127.0.0.1:9001) behind nginx (http://127.0.0.1:8080). scripts/stop.sh stops them.
set -euo pipefail
top=$(cd "$(dirname "$0")/.." && pwd)
cd "$top"
dotnet build src/App.vbproj -nologo -v q
bash scripts/db-setup.sh
# jQuery, jQuery UI and its cupertino theme from Debian's packages (git-ignored links).
mkdir -p src/js src/jqueryui/css/cupertino run/tmp
ln -sfn /usr/share/javascript/jquery/jquery.js src/js/jquery.js
ln -sfn /usr/share/javascript/jquery-ui/jquery-ui.js src/js/jquery-ui.js
ln -sfn /usr/share/javascript/jquery-ui-themes/cupertino/jquery-ui.css src/jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css
ln -sfn /usr/share/javascript/jquery-ui-themes/cupertino/images src/jqueryui/css/cupertino/images
MONO_IOMAP=all nohup fastcgi-mono-server4 /applications=/:"$top/src" /socket=tcp:127.0.0.1:9001 \
    /logfile="$top/run/fastcgi.log" /loglevels=Standard > run/fastcgi.out 2>&1 &
echo $! > run/fastcgi.pid
nginx -p "$top/" -c scripts/nginx.conf -e run/nginx-error.log
# Wait until the site answers (nginx gives 502 until the FastCGI server listens).
for i in $(seq 120); do
    (exec 3<>/dev/tcp/127.0.0.1/8080 && printf 'GET /SignIn.aspx HTTP/1.0\r\n\r\n' >&3 && head -n 1 <&3 | grep -q ' 200') 2>/dev/null && break
    sleep 0.5
done
echo "Site: http://127.0.0.1:8080/IP/DischargeBilling.aspx"
echo "Sign in (no password): http://127.0.0.1:8080/SignIn.aspx?user=ADMIN"

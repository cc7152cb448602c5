#!/bin/sh
# Starts the web program NorthWindCXWeb (004) the way an operator would: Debian's
# mono-fastcgi-server4 runs the ASP.NET site, nginx-light in front of it serves the static files
# and hands the pages to it. Both listen on 127.0.0.1 only.
#
#   ./run-web.sh [start]   build the site if it has no bin/, make the database if missing, start
#                          both servers (site at http://127.0.0.1:$PORT/NorthWindCX/)
#   ./run-web.sh stop      stop both servers
#   ./run-web.sh status    say whether they run
#
# PORT (default 8080) is nginx's port; FCGI_PORT (default PORT+1000) the Mono server's. RUN_DIR
# (default ./run, git-ignored) holds the nginx config, logs, pid files and the SQLite database,
# and is the Mono server's working folder (web.config names the database relative to it).
# BUILD=1 rebuilds the site even when bin/ holds it.
set -e

REPO=$(cd "$(dirname "$0")" && pwd)
SITE="$REPO/004_NorthWindCXWeb/src"
PORT=${PORT:-8080}
FCGI_PORT=${FCGI_PORT:-$((PORT + 1000))}
RUN_DIR=${RUN_DIR:-"$REPO/run"}
VPATH=/NorthWindCX

stop_pid() {
    if [ -f "$1" ]; then
        pid=$(cat "$1")
        if kill -0 "$pid" 2>/dev/null; then
            kill "$pid" 2>/dev/null || true
            i=0
            while kill -0 "$pid" 2>/dev/null && [ $i -lt 50 ]; do sleep 0.1; i=$((i + 1)); done
            kill -9 "$pid" 2>/dev/null || true
        fi
        rm -f "$1"
    fi
}

case "${1:-start}" in
stop)
    stop_pid "$RUN_DIR/nginx.pid"
    stop_pid "$RUN_DIR/fastcgi.pid"
    echo "NorthWindCXWeb stopped."
    exit 0
    ;;
status)
    for p in nginx fastcgi; do
        if [ -f "$RUN_DIR/$p.pid" ] && kill -0 "$(cat "$RUN_DIR/$p.pid")" 2>/dev/null; then
            echo "$p runs (pid $(cat "$RUN_DIR/$p.pid"))"
        else
            echo "$p does not run"
        fi
    done
    exit 0
    ;;
start) ;;
*) echo "usage: $0 [start|stop|status]" >&2; exit 2 ;;
esac

# Debian packages the site needs.
missing=""
command -v nginx >/dev/null 2>&1 || missing="$missing nginx-light"
command -v fastcgi-mono-server4 >/dev/null 2>&1 || missing="$missing mono-fastcgi-server4"
command -v sqlite3 >/dev/null 2>&1 || missing="$missing sqlite3"
if [ -n "$missing" ]; then
    apt-get update -qq && apt-get install -y -qq $missing
fi

# The site's assemblies: the web project builds into its own bin/.
if [ "${BUILD:-0}" = 1 ] || [ ! -f "$SITE/bin/NorthWindCXWeb.dll" ]; then
    dotnet build "$SITE/NorthWindCXWeb.vbproj" -nologo -v q
fi

mkdir -p "$RUN_DIR/tmp" "$RUN_DIR/www"
RUN_DIR=$(cd "$RUN_DIR" && pwd)

# The database, made once from the script shipped with the code.
if [ ! -f "$RUN_DIR/NorthWind.db" ]; then
    sqlite3 "$RUN_DIR/NorthWind.db" < "$REPO/database/NorthWind.sql"
fi

# The portal stand-in's host page is served beside the list pages, where its module controls are.
if [ -f "$REPO/stubs/DotNetNuke/Host.aspx" ]; then
    cp "$REPO/stubs/DotNetNuke/Host.aspx" "$SITE/WebModules/NorthWind/Host.aspx"
fi

# nginx's document root holds the site under its virtual path, so document root + script name
# is the page's file.
ln -sfn "$SITE" "$RUN_DIR/www/NorthWindCX"

cat > "$RUN_DIR/nginx.conf" <<EOF
worker_processes 1;
pid $RUN_DIR/nginx.pid;
error_log $RUN_DIR/nginx-error.log;
events { worker_connections 64; }
http {
    include /etc/nginx/mime.types;
    access_log $RUN_DIR/nginx-access.log;
    client_body_temp_path $RUN_DIR/tmp/body;
    fastcgi_temp_path $RUN_DIR/tmp/fastcgi;
    proxy_temp_path $RUN_DIR/tmp/proxy;
    uwsgi_temp_path $RUN_DIR/tmp/uwsgi;
    scgi_temp_path $RUN_DIR/tmp/scgi;
    server {
        listen 127.0.0.1:$PORT;
        server_name localhost;
        root $RUN_DIR/www;
        index DefaultPage.aspx;
        location = / { return 302 $VPATH/; }
        location = $VPATH { return 302 $VPATH/; }
        location ~ ^$VPATH/(bin|obj)/ { deny all; }
        location ~ \.(vb|vbproj|resx|config|rpx|xml)\$ { deny all; }
        location ~ \.(aspx|ascx|asmx|ashx|axd)\$ {
            include /etc/nginx/fastcgi_params;
            fastcgi_param SERVER_NAME \$host;
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
            fastcgi_param PATH_INFO "";
            fastcgi_pass 127.0.0.1:$FCGI_PORT;
        }
    }
}
EOF

"$0" stop >/dev/null

# The Mono server: MONO_IOMAP=all lets the code's backslash paths and differently cased file
# names work on Linux. Its working folder is RUN_DIR (the database's folder); its page compiler
# writes under RUN_DIR/tmp, apart from any other Mono web server on this machine.
(
    cd "$RUN_DIR"
    mkdir -p "$RUN_DIR/tmp/aspnet"
    TMPDIR="$RUN_DIR/tmp/aspnet" MONO_IOMAP=all nohup fastcgi-mono-server4 --applications="$VPATH:$SITE" \
        --socket=tcp:127.0.0.1:$FCGI_PORT --logfile="$RUN_DIR/fastcgi.log" --loglevels=Standard \
        > "$RUN_DIR/fastcgi.out" 2>&1 &
    echo $! > "$RUN_DIR/fastcgi.pid"
)
nginx -c "$RUN_DIR/nginx.conf" -p "$RUN_DIR"

# Wait until the site answers (the first request compiles the markup).
i=0
until [ "$(curl -s -o /dev/null -w '%{http_code}' "http://127.0.0.1:$PORT$VPATH/WebModules/Accounts/Login.aspx")" = 200 ]; do
    i=$((i + 1))
    if [ $i -gt 120 ]; then echo "NorthWindCXWeb did not answer; see $RUN_DIR/fastcgi.out" >&2; exit 1; fi
    sleep 0.5
done
echo "NorthWindCXWeb runs at http://127.0.0.1:$PORT$VPATH/ (sign in as admin / admin)."

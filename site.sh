#!/usr/bin/env bash
# bash site.sh start | stop | test
# start: builds, then runs MariaDB (own data folder in .run/, schema loaded on first start),
#        fastcgi-mono-server4 with src/ as the application and nginx on 127.0.0.1:8080.
# stop:  stops what start started, by process id.  test: start, run tests/, stop.
set -e
cd "$(dirname "$0")"
root=$PWD run=$PWD/.run

start() {
    dotnet build src/App.vbproj -nologo -v q
    dotnet build stubs/Stubs.vbproj -nologo -v q
    ln -sf ../stubs/SignIn.aspx src/SignIn.aspx
    mkdir -p "$run/nginx"
    local first=
    [ -d "$run/db" ] || { mariadb-install-db --user=root --datadir="$run/db" >/dev/null; first=1; }
    mariadbd --user=root --datadir="$run/db" --socket="$run/db.sock" --pid-file="$run/db.pid" \
        --bind-address=127.0.0.1 --port=3306 --log-error="$run/db.log" 2>/dev/null &
    for i in $(seq 60); do [ -S "$run/db.sock" ] && break; sleep 1; done
    if [ -n "$first" ]; then
        mariadb -S "$run/db.sock" -u root <<SQL
CREATE DATABASE backoffice;
CREATE USER 'backoffice'@'%' IDENTIFIED BY 'backoffice';
CREATE USER 'backoffice'@'localhost' IDENTIFIED BY 'backoffice';
GRANT ALL ON backoffice.* TO 'backoffice'@'%';
GRANT ALL ON backoffice.* TO 'backoffice'@'localhost';
SQL
        mariadb -S "$run/db.sock" -u root backoffice < schema.sql
    fi
    fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:9000 > "$run/fastcgi.log" 2>&1 &
    echo $! > "$run/fastcgi.pid"
    for i in $(seq 60); do (exec 3<>/dev/tcp/127.0.0.1/9000) 2>/dev/null && break; sleep 1; done
    cat > "$run/nginx.conf" <<CONF
daemon off;
pid $run/nginx.pid;
error_log $run/nginx-error.log;
events {}
http {
    access_log off;
    client_body_temp_path $run/nginx; fastcgi_temp_path $run/nginx;
    proxy_temp_path $run/nginx; uwsgi_temp_path $run/nginx; scgi_temp_path $run/nginx;
    server {
        listen 127.0.0.1:8080;
        root $root/src;
        location / {
            fastcgi_pass 127.0.0.1:9000;
            include /etc/nginx/fastcgi_params;
            fastcgi_param PATH_INFO "";
            fastcgi_param SCRIPT_FILENAME \$document_root\$fastcgi_script_name;
        }
    }
}
CONF
    nginx -c "$run/nginx.conf" &
    echo "Sign in (stand-in): http://127.0.0.1:8080/SignIn.aspx?StaffID=1"
    echo "Page:               http://127.0.0.1:8080/LinkOtherSystemFeature.aspx"
}

stop() {
    for p in nginx fastcgi db; do
        [ -f "$run/$p.pid" ] && kill "$(cat "$run/$p.pid")" 2>/dev/null || true
        rm -f "$run/$p.pid"
    done
}

case "$1" in
    start) start ;;
    stop) stop ;;
    test) trap stop EXIT; start; dotnet test tests -nologo ;;
    *) echo "usage: bash site.sh start|stop|test" >&2; exit 2 ;;
esac

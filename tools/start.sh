#!/usr/bin/env bash
# Starts PostgreSQL with TestDB, builds, and serves src/ on 127.0.0.1:$PORT (default 8080) through
# fastcgi-mono-server4 (on $FASTCGI_PORT, default PORT+1) behind nginx. Ctrl-C stops both servers,
# and so does the end of either of them.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
port=${PORT:-8080}
fastcgi_port=${FASTCGI_PORT:-$((port + 1))}
"$root/tools/testdb.sh"
dotnet build "$root/src" -nologo -v q
run=$(mktemp -d)
# nginx's worker (nobody, when nginx starts as root) keeps large request bodies under it.
chmod go+x "$run"
sed -e "s|@RUN@|$run|g" -e "s|@PORT@|$port|g" -e "s|@FASTCGI_PORT@|$fastcgi_port|g" -e "s|@ROOT@|$root/src|g" \
  "$root/tools/nginx.conf" > "$run/nginx.conf"
fastcgi-mono-server4 /applications=/:"$root/src/" /socket=tcp:127.0.0.1:"$fastcgi_port" &
fastcgi=$!
nginx -c "$run/nginx.conf" -g 'daemon off;' &
web=$!
trap 'kill $fastcgi $web 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
echo "Serving http://127.0.0.1:$port/_Default.aspx"
wait -n

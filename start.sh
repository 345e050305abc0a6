#!/usr/bin/env bash
# Builds the site and serves it on 127.0.0.1: mono-fastcgi-server4 behind nginx, with the stand-ins of stubs/.
# PORT (default 8080) is nginx's port; the FastCGI server takes FCGI_PORT (default PORT+1).
# Runs until stopped (Ctrl+C or SIGTERM), then stops both servers.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
port=${PORT:-8080}
fcgi_port=${FCGI_PORT:-$((port + 1))}
dotnet build "$here/src/App.vbproj" -nologo -v q >&2
dotnet build "$here/stubs/Stubs.vbproj" -nologo -v q >&2
run=$(mktemp -d)
chmod 755 "$run"
sed -e "s|@RUN@|$run|g" -e "s|@SITE@|$here/src|g" -e "s|@PORT@|$port|g" -e "s|@FCGI_PORT@|$fcgi_port|g" "$here/nginx.conf" > "$run/nginx.conf"
fastcgi-mono-server4 /applications=/:"$here/src" /socket=tcp:127.0.0.1:$fcgi_port > "$run/fastcgi.log" 2>&1 &
fastcgi=$!
nginx -c "$run/nginx.conf" &
web=$!
trap 'kill $fastcgi $web 2>/dev/null; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
echo "http://127.0.0.1:$port/EMR/Signature.aspx"
wait

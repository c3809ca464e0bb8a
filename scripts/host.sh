#!/usr/bin/env bash
# Serves the web root $1 on 127.0.0.1:$2 until stopped: fastcgi-mono-server4 (on port $3, or $2 + 1)
# behind nginx, both from Debian.
set -eu
root=$(cd "$1" && pwd)
port=$2
fastcgi=${3:-$((port + 1))}
run=$(mktemp -d)
sed -e "s|@ROOT@|$root|g" -e "s|@PORT@|$port|g" -e "s|@FASTCGI@|$fastcgi|g" -e "s|@RUN@|$run|g" \
    -e "s|@USER@|$(id -un) $(id -gn)|g" "$(dirname "$0")/nginx.conf" > "$run/nginx.conf"
MONO_IOMAP=all fastcgi-mono-server4 /applications=/:"$root"/ /socket=tcp:127.0.0.1:"$fastcgi" > "$run/mono.log" 2>&1 &
mono=$!
nginx -c "$run/nginx.conf" -g 'daemon off;' &
web=$!
trap 'kill $mono $web 2>/dev/null; wait; rm -rf "$run"' EXIT
trap 'exit 0' INT TERM
wait -n $mono $web

#!/usr/bin/env bash
# Installs what the page needs where it is missing (Debian: Mono's runtime and libraries, the FastCGI
# server, nginx; npm: the client libraries), then builds the page into src/bin.
set -eu
cd "$(dirname "$0")/.."
missing=""
for package in mono-runtime libmono-system-web4.0-cil libmono-system-web-extensions4.0-cil libmono-system-data4.0-cil \
    libmono-sqlite4.0-cil libsqlite3-0 mono-fastcgi-server4 nginx-light; do
    dpkg -s "$package" > /dev/null 2>&1 || missing="$missing $package"
done
if [ -n "$missing" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing > /dev/null
fi
(cd src && npm install --no-audit --no-fund --silent)
dotnet build src/App.vbproj -nologo -v:q

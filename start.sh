#!/usr/bin/env bash
# Builds the site, then serves it at http://127.0.0.1:8080/guest.aspx:
# Mono's FastCGI server runs the ASP.NET application in src/, and nginx passes requests to it.
# Stopping this script (Ctrl-C or a signal) stops both servers.
set -eu
cd "$(dirname "$0")"
dotnet build src/assignment3.vbproj
fastcgi-mono-server4 /applications=/:src /socket=tcp:127.0.0.1:9000 &
fastcgi=$!
nginx -p . -c nginx.conf &
web=$!
trap 'kill $fastcgi $web 2>/dev/null; wait' EXIT
trap 'exit 0' INT TERM
wait -n

#!/bin/bash
# Starts the site on http://127.0.0.1:5080/ and, beside it, the stand-in status service
# stubs/GarnoTia2100; Ctrl-C stops both. Build first: dotnet build src
cd "$(dirname "$0")"
export PATH="$PWD/stubs:$PATH"
trap 'kill $(jobs -p) 2>/dev/null' EXIT
fastcgi-mono-server4 /applications=/:src,/GarnoTia2100:stubs/GarnoTia2100 /socket=tcp:127.0.0.1:9123 &
nginx -p "$PWD" -c host/nginx.conf -g 'daemon off;' &
wait

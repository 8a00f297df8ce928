#!/bin/bash
# Builds the site and the tests, starts the site with start.sh (its output in site.log), runs
# the tests against it and stops it.
cd "$(dirname "$0")"
dotnet build src && dotnet build tests || exit 1
./start.sh > site.log 2>&1 &
for i in $(seq 60); do curl -sf -o /dev/null http://127.0.0.1:5080/ && break; sleep 1; done
dotnet test tests --no-build; rc=$?
kill $!; wait
exit $rc

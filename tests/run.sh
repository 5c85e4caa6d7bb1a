#!/usr/bin/env bash
# The test command: starts the site with start.sh on a fresh database, runs the tests against it
# over HTTP, stops the site and ends with the line "N passed, N failed".
cd "$(dirname "$0")/.."
rm -f src/db/atlas.mdb
sqlite3 src/db/atlas.mdb < src/db/atlas.sql
mkdir -p run
bash start.sh > run/site.log 2>&1 &
site=$!
dotnet test tests/Tests.vbproj --logger "console;verbosity=normal" 2>&1 | tee run/tests.log
kill $site; wait $site
passed=$(grep -oP 'Passed: +\K[0-9]+' run/tests.log | tail -1)
failed=$(grep -oP 'Failed: +\K[0-9]+' run/tests.log | tail -1)
echo "${passed:-0} passed, ${failed:=0} failed"
[ -n "$passed" ] && [ "$failed" = 0 ]

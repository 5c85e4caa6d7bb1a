#!/usr/bin/env bash
# Builds and serves the site on http://127.0.0.1:8080/ with Debian's fastcgi-mono-server4 behind
# nginx, and runs a local SMTP server for the feedback mail. Runs until it is stopped.
set -eu
cd "$(dirname "$0")"
mkdir -p run
dotnet build src/App.vbproj -nologo -v q
[ -f src/db/atlas.mdb ] || sqlite3 src/db/atlas.mdb < src/db/atlas.sql
# feedback.aspx.vb mails through mail.harborjourneys.example: point that name at this machine.
grep -q ' mail.harborjourneys.example$' /etc/hosts || echo '127.0.0.1 mail.harborjourneys.example' >> /etc/hosts
trap 'kill $(jobs -p) 2>/dev/null; wait' EXIT
trap 'exit 0' INT TERM
python3 -u -W ignore -m smtpd -n -c DebuggingServer 127.0.0.1:25 >> run/mail.log 2>&1 &
fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9000 >> run/mono.log 2>&1 &
nginx -p "$PWD/" -c nginx.conf &
echo "Harbor Journeys: http://127.0.0.1:8080/index.aspx (mail received: run/mail.log)"
wait

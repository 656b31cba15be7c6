#!/usr/bin/env bash
# Starts what the module needs from stubs/: MariaDB (when not running) with the client database
# (src/database.sql) and the platform's (stubs/FeedbackServer/schema.sql), then the platform
# server stand-in in the background, logging to /tmp/feedback-server.log, its pid in
# /tmp/feedback-server.pid (the one started before is ended by that pid).
set -e
cd "$(dirname "$0")/.."
if ! mysqladmin ping >/dev/null 2>&1; then
  service mariadb start >/dev/null
fi
mysql <<'SQL'
CREATE DATABASE IF NOT EXISTS tms;
CREATE DATABASE IF NOT EXISTS feedback;
CREATE USER IF NOT EXISTS 'tms'@'localhost' IDENTIFIED BY 'tms-stub';
GRANT ALL ON tms.* TO 'tms'@'localhost';
GRANT ALL ON feedback.* TO 'tms'@'localhost';
SQL
mysql tms < src/database.sql
mysql feedback < stubs/FeedbackServer/schema.sql
dotnet build -v q -nologo stubs/FeedbackServer
if old=$(cat /tmp/feedback-server.pid 2>/dev/null) && kill "$old" 2>/dev/null; then
  while kill -0 "$old" 2>/dev/null; do sleep 0.2; done
fi
nohup mono stubs/FeedbackServer/bin/Debug/net48/FeedbackServer.exe >/tmp/feedback-server.log 2>&1 &
echo $! >/tmp/feedback-server.pid
for i in $(seq 30); do
  curl -sf "http://localhost:8931/api5.php?fun=getGroup" >/dev/null && exit 0
  sleep 1
done
echo "the server stand-in did not start; see /tmp/feedback-server.log" >&2
exit 1

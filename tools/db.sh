#!/usr/bin/env bash
# The private MariaDB of the tests and runs: Debian's mariadbd on 127.0.0.1:${DB_PORT:-3307}, its data, socket,
# PID and log in .run/mariadb of this checkout (git-ignored), never the system service. User clinic, password clinic.
# Usage: tools/db.sh start | stop
set -e
DIR=$(cd "$(dirname "$0")/.." && pwd)/.run/mariadb
PORT=${DB_PORT:-3307}
running() { [ -f "$DIR/pid" ] && kill -0 "$(cat "$DIR/pid")" 2>/dev/null; }
case "$1" in
start)
  running && exit 0
  mkdir -p "$DIR"
  [ -d "$DIR/data/mysql" ] || mariadb-install-db --no-defaults --datadir="$DIR/data" --auth-root-authentication-method=normal \
    --skip-test-db > "$DIR/install.log" 2>&1
  mariadbd --no-defaults --datadir="$DIR/data" --socket="$DIR/sock" --port="$PORT" --bind-address=127.0.0.1 \
    --pid-file="$DIR/pid" --user="$(id -un)" --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci \
    > "$DIR/log" 2>&1 &
  for i in $(seq 1 120); do mysqladmin --no-defaults --socket="$DIR/sock" -uroot ping > /dev/null 2>&1 && break; sleep 0.5; done
  mysql --no-defaults --socket="$DIR/sock" -uroot -e \
    "CREATE USER IF NOT EXISTS 'clinic'@'%' IDENTIFIED BY 'clinic'; GRANT ALL ON *.* TO 'clinic'@'%';"
  ;;
stop)
  running || exit 0
  PID=$(cat "$DIR/pid"); kill "$PID"
  for i in $(seq 1 60); do kill -0 "$PID" 2>/dev/null || break; sleep 0.5; done
  ;;
*) echo "usage: $0 start|stop" >&2; exit 2 ;;
esac

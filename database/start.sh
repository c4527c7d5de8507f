#!/usr/bin/env bash
# Sets up MariaDB in the project's .data folder (root with an empty password), starts it on
# 127.0.0.1:3306 unless a server already answers there, and loads the schema of sr2s_db.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
data="$root/.data/mariadb"
ping() { mariadb-admin --protocol=tcp -h 127.0.0.1 -P 3306 -u root ping >/dev/null 2>&1; }
if ! ping; then
  if [ ! -d "$data/mysql" ]; then
    mkdir -p "$data"
    mariadb-install-db --auth-root-authentication-method=normal --user=root --datadir="$data" >"$root/.data/install.log" 2>&1
  fi
  setsid mariadbd --no-defaults --user=root --datadir="$data" --bind-address=127.0.0.1 --port=3306 \
    --socket="$data/mariadb.sock" --pid-file="$data/mariadb.pid" --log-error="$data/error.log" </dev/null >/dev/null 2>&1 &
  for _ in $(seq 60); do ping && break; sleep 0.5; done
  ping || { echo "MariaDB did not start; see $data/error.log" >&2; exit 1; }
fi
mariadb --protocol=tcp -h 127.0.0.1 -P 3306 -u root <"$root/database/sr2s_db.sql"

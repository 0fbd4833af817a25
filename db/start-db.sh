#!/bin/bash
# Starts MariaDB on this machine with lower_case_table_names=1 and utf8mb4 (the meet database's table
# names come in mixed case and hold non-ASCII letters) and loads the meet, records and chip-timing
# databases from the .sql files beside this script. Run as root after `apt-get install mariadb-server`;
# re-runnable (each .sql file drops and re-creates its database).
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
cnf=/etc/mysql/mariadb.conf.d/60-sigma.cnf
want='[mysqld]
lower_case_table_names = 1
character-set-server = utf8mb4
collation-server = utf8mb4_general_ci'
if [ "$(cat "$cnf" 2>/dev/null)" != "$want" ]; then
  printf '%s\n' "$want" > "$cnf"
fi
running() { mariadb-admin ping >/dev/null 2>&1; }
if running && [ "$(mariadb -N -e 'select @@lower_case_table_names')" != "1" ]; then
  service mariadb stop >/dev/null || mariadb-admin shutdown
fi
if ! running; then
  service mariadb start >/dev/null
fi
for i in $(seq 60); do running && break; sleep 1; done
for f in "$here"/*.sql; do [ -e "$f" ] || continue
  mariadb --default-character-set=utf8mb4 < "$f"
done
echo "MariaDB ready: $(mariadb -N -e 'select group_concat(schema_name) from information_schema.schemata where schema_name in ("sigma","sigmarecord","chip")')"

#!/bin/bash
# Creates the program's database (itsdb) and the tests' database (itsdb_test), or the databases named
# as arguments, with the user its/its, and loads schema.sql into each.
set -euo pipefail
cd "$(dirname "$0")"
for db in ${@:-itsdb itsdb_test}; do
    mysql -uroot -e "DROP DATABASE IF EXISTS $db; CREATE DATABASE $db CHARACTER SET utf8mb4 COLLATE utf8mb4_bin;
        CREATE USER IF NOT EXISTS 'its'@'localhost' IDENTIFIED BY 'its'; GRANT ALL ON $db.* TO 'its'@'localhost';"
    mysql -uroot --default-character-set=utf8mb4 "$db" < schema.sql
done

#!/bin/sh
# Stand-in maker for the billing database: builds billing.sql into an Access-path file and, optionally, a SQL-path catalog with sysusers.
# usage: make-billing.sh <file.mdb> [<server-folder> <catalog>]   (existing targets are replaced)
set -e
sql="$(dirname "$0")/billing.sql"
if [ $# -ne 1 ] && [ $# -ne 3 ]; then echo "usage: $0 <file.mdb> [<server-folder> <catalog>]" >&2; exit 2; fi
rm -f "$1"
sqlite3 "$1" < "$sql"
if [ $# -eq 3 ]; then
  mkdir -p "$2"
  rm -f "$2/$3.db"
  { cat "$sql"; echo "CREATE TABLE sysusers (uid SMALLINT PRIMARY KEY, name TEXT COLLATE NOCASE NOT NULL);"
    echo "INSERT INTO sysusers VALUES (1,'dbo'), (5,'billingSQL'), (6,'billingGuest');"; } | sqlite3 "$2/$3.db"
fi

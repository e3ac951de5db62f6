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
  { cat "$sql"; echo "CREATE TABLE sysusers (uid INTEGER PRIMARY KEY, name TEXT COLLATE NOCASE NOT NULL);"
    echo "INSERT INTO sysusers VALUES (1,'dbo');"
    # the database users are the SQL logins the program itself connects with
    grep -ho "User ID=[A-Za-z]\+" "$(dirname "$0")/../../001_Agent2008/src/mdlMain.vb" | sort -u | cut -d= -f2 |
      while read -r u; do echo "INSERT INTO sysusers (name) VALUES ('$u');"; done; } | sqlite3 "$2/$3.db"
fi

#!/usr/bin/env bash
# Sets up what the programs and the tests run on, and starts the database hosts when they are
# not running:
#   Mono (Windows Forms, ODBC), unixODBC, Xvfb and xdg-utils from Debian;
#   the ja_JP.UTF-8 locale that the programs run in (Mono's Encoding.Default follows its charset);
#   kind M: MariaDB, with MariaDB Connector/ODBC registered as "MySQL ODBC 5.3 Unicode Driver";
#   kind P: PostgreSQL, with psqlODBC ("PostgreSQL Unicode");
#   kind S: the SQL Server stand-in (stubs/sqlserver) on 127.0.0.2:3306 in front of MariaDB,
#           with MariaDB Connector/ODBC registered as "SQL Server".
# Both servers get the databases trydb and trydb2 for tries, with the logins tester and tester2
# (password = login name), and testdb1 and testdb2 for the tests, with test1 and test2.
set -euo pipefail
cd "$(dirname "$0")/.."

packages="mono-devel libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil
  libmono-system-xml-linq4.0-cil unixodbc odbc-mariadb odbc-postgresql mariadb-server
  postgresql xvfb xdg-utils locales"
missing=""
for p in $packages; do
  dpkg-query -W -f='${Status}' "$p" 2>/dev/null | grep -q "ok installed" || missing="$missing $p"
done
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

if ! locale -a | grep -qx ja_JP.utf8; then
  localedef -i ja_JP -f UTF-8 ja_JP.UTF-8
fi

for name in "SQL Server" "MySQL ODBC 5.3 Unicode Driver"; do
  printf '[%s]\nDriver=libmaodbc.so\nDescription=MariaDB Connector/ODBC\n' "$name" | odbcinst -i -d -r >/dev/null
done

if ! mysqladmin ping >/dev/null 2>&1; then
  service mariadb start >/dev/null
fi
# Like SQL Server, the stand-in's server takes '' for a date (the programs write it for a NULL date)
mysql -e "SET GLOBAL sql_mode='NO_ENGINE_SUBSTITUTION'"
# database:login pairs; each login (password = its name) reaches only its own database, so that
# the drivers' table lists hold that database alone, as SQL Server's do
logins="trydb:tester trydb2:tester2 testdb1:test1 testdb2:test2"
for pair in $logins; do
  db=${pair%%:*} user=${pair##*:}
  mysql -e "CREATE DATABASE IF NOT EXISTS $db; DROP USER IF EXISTS '$user'@'%', '$user'@'localhost';
    CREATE USER '$user'@'%' IDENTIFIED BY '$user'; CREATE USER '$user'@'localhost' IDENTIFIED BY '$user';
    GRANT ALL ON $db.* TO '$user'@'%'; GRANT ALL ON $db.* TO '$user'@'localhost';"
done

if ! pg_lsclusters -h | grep -q online; then
  service postgresql start >/dev/null
fi
for pair in $logins; do
  db=${pair%%:*} user=${pair##*:}
  su postgres -c "psql -qtAc \"SELECT 1 FROM pg_roles WHERE rolname='$user'\"" | grep -q 1 ||
    su postgres -c "psql -qc \"CREATE ROLE $user LOGIN PASSWORD '$user'\""
  su postgres -c "psql -qtAc \"SELECT 1 FROM pg_database WHERE datname='$db'\"" | grep -q 1 ||
    su postgres -c "psql -qc 'CREATE DATABASE $db OWNER $user'"
done

if ! (exec 3<>/dev/tcp/127.0.0.2/3306) 2>/dev/null; then
  dotnet build stubs/sqlserver/sqlserver.vbproj -c Release -v q -nologo >/dev/null
  nohup mono stubs/sqlserver/bin/Release/net48/sqlserver.exe >/dev/null 2>&1 &
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.2/3306) 2>/dev/null && break; sleep 0.2; done
fi

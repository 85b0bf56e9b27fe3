#!/usr/bin/env bash
# Makes this machine ready to build, test and run the program; each step runs only when it is not
# done yet. Sourced by test.sh and start.sh.
set -e
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)

missing=""
for pkg in mono-complete xvfb mariadb-server; do
  dpkg -s "$pkg" >/dev/null 2>&1 || missing="$missing $pkg"
done
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

# MariaDB, reached as db.example, with the database, user and password that Conn_string names.
if ! mysqladmin ping >/dev/null 2>&1; then
  service mariadb start >/dev/null
fi
grep -q '[[:space:]]db\.example\b' /etc/hosts || echo '127.0.0.1 db.example' >> /etc/hosts
password=$(sed -n 's/.*Pwd=\([^;"]*\);.*/\1/p' "$root/src/Conn_string.vb" | head -n 1)
mysql < "$root/src/schema.sql"
mysql -e "CREATE USER IF NOT EXISTS 'app_user'@'%' IDENTIFIED BY '$password';
  GRANT ALL PRIVILEGES ON app_database.* TO 'app_user'@'%';"

# Windows always has this key; Mono's registry (~/.mono/registry) does not until it is made.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/internet settings"

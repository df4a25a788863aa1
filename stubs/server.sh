#!/bin/sh
# Stand-in database server: installs what runs need when it is missing (Mono, MariaDB, Xvfb),
# starts MariaDB if it does not answer, and loads stubs/sample.sql afresh. See README.md.
set -e
export PATH="$PATH:/usr/sbin:/sbin"
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v mariadbd >/dev/null || need="$need mariadb-server"
command -v xvfb-run >/dev/null && command -v xauth >/dev/null || need="$need xvfb xauth"
if [ -n "$need" ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y $need
fi
mariadb -e 'SELECT 1' >/dev/null 2>&1 || service mariadb start
mariadb < "$(dirname "$0")/sample.sql"

#!/usr/bin/env bash
# The README's two commands:  ./dranovan.sh test   (set up, build, run the tests)
#                             ./dranovan.sh start  (set up, build, start the program)
set -euo pipefail
cd "$(dirname "$(readlink -f "$0")")"
ROOT=$PWD
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo

install_packages() {
  local need=()
  for p in mono-complete mariadb-server odbc-mariadb unixodbc xvfb xauth vsftpd cups cups-client printer-driver-cups-pdf; do
    dpkg -s "$p" >/dev/null 2>&1 || need+=("$p")
  done
  if [ ${#need[@]} -gt 0 ]; then
    $SUDO env DEBIAN_FRONTEND=noninteractive apt-get update -qq
    $SUDO env DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
  fi
  command -v dotnet >/dev/null || { echo "dotnet SDK missing" >&2; exit 1; }
}

start_mariadb() {
  # the code names its tables in mixed case, as on Windows
  if [ ! -f /etc/mysql/mariadb.conf.d/99-dranovan.cnf ]; then
    printf '[mysqld]\nlower_case_table_names=1\nbind-address=127.0.0.1\nsql_mode=\n' | $SUDO tee /etc/mysql/mariadb.conf.d/99-dranovan.cnf >/dev/null
  fi
  if ! mysqladmin -uroot -proot ping >/dev/null 2>&1 && ! $SUDO mysqladmin ping >/dev/null 2>&1; then
    $SUDO mkdir -p /run/mysqld && $SUDO chown mysql:mysql /run/mysqld 2>/dev/null || true
    ($SUDO mysqld_safe --bind-address=127.0.0.1 >/dev/null 2>&1 &)
    for _ in $(seq 60); do $SUDO mysqladmin ping >/dev/null 2>&1 && break; mysqladmin -uroot -proot ping >/dev/null 2>&1 && break; sleep 1; done
  fi
  if ! mysql -uroot -proot -h127.0.0.1 -e 'select 1' >/dev/null 2>&1; then
    $SUDO mysql -uroot -e "ALTER USER 'root'@'localhost' IDENTIFIED VIA mysql_native_password USING PASSWORD('root'); FLUSH PRIVILEGES;"
  fi
}

create_databases() {
  # the tests run on databases made from this checkout's schema, not on one left by an older checkout
  if [ "${1:-}" = fresh ]; then mysql -uroot -proot -e 'DROP DATABASE IF EXISTS dranovan; DROP DATABASE IF EXISTS nennungen'; fi
  if [ -f src/DRANOVAN-init.sql ] && ! mysql -uroot -proot -e 'use dranovan' >/dev/null 2>&1; then
    mysql -uroot -proot -e 'CREATE DATABASE dranovan CHARACTER SET utf8mb4'
    mysql -uroot -proot dranovan < src/DRANOVAN-init.sql
  fi
  if [ -f stubs/nennungen/nennungen.sql ] && ! mysql -uroot -proot -e 'use nennungen' >/dev/null 2>&1; then
    mysql -uroot -proot -e 'CREATE DATABASE nennungen CHARACTER SET utf8mb4'
    mysql -uroot -proot nennungen < stubs/nennungen/nennungen.sql
  fi
  # the login frmImport sends to the entries server
  mysql -uroot -proot -e "CREATE USER IF NOT EXISTS '<db-user>'@'localhost' IDENTIFIED BY '<db-password>'; GRANT SELECT ON nennungen.* TO '<db-user>'@'localhost';"
}

register_odbc() {
  local drv; drv=$(ls /usr/lib/*/odbc/libmaodbc.so 2>/dev/null | head -1)
  if ! grep -q '^\[MySQL ODBC 5.1 Driver\]' /etc/odbcinst.ini 2>/dev/null; then
    printf '\n[MySQL ODBC 5.1 Driver]\nDescription=MariaDB Connector/ODBC\nDriver=%s\n' "$drv" | $SUDO tee -a /etc/odbcinst.ini >/dev/null
  fi
  for dsn in DRANOVAN:dranovan Nennungen_MySQL:nennungen; do
    if ! grep -q "^\[${dsn%%:*}\]" /etc/odbc.ini 2>/dev/null; then
      printf '\n[%s]\nDriver=MySQL ODBC 5.1 Driver\nSERVER=localhost\nDATABASE=%s\nUSER=root\nPASSWORD=root\n' "${dsn%%:*}" "${dsn##*:}" | $SUDO tee -a /etc/odbc.ini >/dev/null
    fi
  done
  # what the driver's installer writes on Windows: start-up looks for it in the registry
  local key="/etc/mono/registry/LocalMachine/software/odbc/odbcinst.ini/odbc drivers"
  if [ ! -f "$key/values.xml" ]; then
    $SUDO mkdir -p "$key"
    echo '<values><value name="MySQL ODBC 5.1 Driver" type="string">Installed</value></values>' | $SUDO tee "$key/values.xml" >/dev/null
  fi
}

start_printer() {
  # the printer: CUPS with a PDF printer (files in ~/PDF)
  pgrep -x cupsd >/dev/null || $SUDO cupsd
  for _ in $(seq 20); do lpstat -r >/dev/null 2>&1 && break; sleep 0.5; done
  lpstat -p PDF >/dev/null 2>&1 || $SUDO lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
  $SUDO lpadmin -d PDF
}

make_locale() {
  # the program reads and writes dates and numbers in German form, as on the Austrian Windows it was written for
  locale -a 2>/dev/null | grep -qi '^de_AT.utf-\?8$' || { dpkg -s locales >/dev/null 2>&1 || $SUDO env DEBIAN_FRONTEND=noninteractive apt-get install -y -qq locales >/dev/null; $SUDO localedef -i de_AT -f UTF-8 de_AT.UTF-8; }
}

setup() {
  install_packages
  make_locale
  start_printer
  $SUDO stubs/ftp/setup-ftp.sh >/dev/null
  start_mariadb
  register_odbc
  create_databases "${1:-}"
}

build() {
  dotnet build src/DRANOVAN.vbproj -nologo -v q -clp:ErrorsOnly
}

case "${1:-}" in
  test)
    setup fresh
    dotnet build tests/Tests.vbproj -nologo -v q -clp:ErrorsOnly
    runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
    run_tests() {
      LANG=de_AT.UTF-8 MONO_IOMAP=all timeout -k 30 900 xvfb-run -a mono "$runner" tests/bin/Tests.dll -noshadow -parallel none \
        > /tmp/dranovan-tests.log 2>&1 || true
    }
    run_tests
    # Mono's libgdiplus shares one font map among threads, and each report viewer draws on its own thread: when two
    # draw text at once, Mono can crash and end the runner before its summary. The suite then runs again on fresh
    # databases, at most three times in all; the crash is shown.
    for attempt in 2 3; do
      grep -q 'Total:' /tmp/dranovan-tests.log && break
      crashlog=/tmp/dranovan-tests-crash$((attempt - 1)).log
      cp /tmp/dranovan-tests.log "$crashlog"
      echo "the test runner ended without a summary (log: $crashlog):"
      grep -m3 -E 'free\(\)|corrupt|SIGSEGV|SIGABRT|Gdip' "$crashlog" || true
      echo "running the suite again"
      create_databases fresh
      run_tests
    done
    grep -vE '^\s+at ' /tmp/dranovan-tests.log | grep -v '^\s*$' || true
    # the summary decides: the runner's exit code can also carry a fault of Mono's shutdown after it
    awk '/Total:/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t = $(i+1); if ($i == "Failed:") f = $(i+1); if ($i == "Errors:") e = $(i+1) }; seen = 1 }
         END { if (!seen) { print "0 passed, 1 failed (no summary)"; exit 1 }; printf "%d passed, %d failed\n", t - f, f + e; exit (f + e > 0) }' /tmp/dranovan-tests.log ;;
  start)
    setup
    build
    cd src/bin && LANG=de_AT.UTF-8 MONO_IOMAP=all exec mono DRANOVAN.EXE MYSQLOK ;;
  *) echo "usage: $0 test|start" >&2; exit 2 ;;
esac

#!/usr/bin/env bash
# Installs what fenviza needs on this machine (Debian's packages) and starts it: a display
# (Xvfb where there is none), a MariaDB server on 127.0.0.1 with the program's database, and
# CUPS with a PDF printer. Sourced by start.sh, scripts/test.sh and .ci/run.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
run=${FENVIZA_RUN:-/tmp/fenviza}
mkdir -p "$run"

need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb xauth"
command -v mariadbd >/dev/null || need="$need mariadb-server"
command -v cupsd >/dev/null || need="$need cups"
[ -e /usr/lib/cups/backend/cups-pdf ] || need="$need printer-driver-cups-pdf"
[ -e /usr/lib/x86_64-linux-gnu/libsqlite3.so.0 ] || [ -e /usr/lib/aarch64-linux-gnu/libsqlite3.so.0 ] || need="$need libsqlite3-0"
# the tests' mouse and keys, through the X server's XTEST
[ -e /usr/lib/x86_64-linux-gnu/libXtst.so.6 ] || [ -e /usr/lib/aarch64-linux-gnu/libXtst.so.6 ] || need="$need libxtst6"
if [ -n "$need" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
command -v dotnet >/dev/null || { echo "the .NET SDK (dotnet) is needed to build" >&2; exit 1; }

# the display, large enough for the widest window (Login, 1537 pixels wide; trans, 1436)
if [ -z "${DISPLAY:-}" ]; then
    export DISPLAY=:99
    pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -screen 0 1920x1200x24 -nolisten tcp >/dev/null 2>&1 & sleep 1; }
fi

# the database server: MariaDB on 127.0.0.1:3306
sock="$run/mysql.sock"
if ! mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1; then
    if [ ! -d "$run/db/mysql" ]; then
        mariadb-install-db --user=root --datadir="$run/db" --lower-case-table-names=1 >/dev/null
    fi
    mariadbd --user=root --datadir="$run/db" --socket="$sock" --bind-address=127.0.0.1 --port=3306 \
        --lower-case-table-names=1 --pid-file="$run/mysql.pid" --log-error="$run/mysql.err" >/dev/null 2>&1 &
    for i in $(seq 1 60); do mariadb-admin --socket="$sock" -uroot ping >/dev/null 2>&1 && break; sleep 1; done
fi
# the program's database and its account, which sees only it (FENVIZA_DB names both; fenviza)
db=${FENVIZA_DB:-fenviza}
if ! mariadb --socket="$sock" -uroot -e "USE $db" >/dev/null 2>&1; then
    mariadb --socket="$sock" -uroot <<SQL
CREATE DATABASE $db;
CREATE USER IF NOT EXISTS '$db'@'localhost' IDENTIFIED BY '$db';
CREATE USER IF NOT EXISTS '$db'@'127.0.0.1' IDENTIFIED BY '$db';
GRANT ALL ON $db.* TO '$db'@'localhost';
GRANT ALL ON $db.* TO '$db'@'127.0.0.1';
SQL
    mariadb --socket="$sock" -uroot "$db" < "$root/src/schema.sql"
fi

# the printer: cupsd with a CUPS-PDF queue "PDF" (jobs of root land in /root/PDF); added
# only when missing, as other queues on a shared cupsd are left alone
pgrep -x cupsd >/dev/null || { cupsd; sleep 1; }
lpstat -v PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
export MONO_IOMAP=all

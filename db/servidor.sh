#!/usr/bin/env bash
# Sourced by test.sh and start.sh: installs what this machine lacks, starts the project's own MariaDB on
# 127.0.0.1:3307 (lower_case_table_names=1, as on the Windows servers the SQL was written for), loads
# db/folha.sql into a fresh database (start.sh keeps an existing one: banco_novo=0) and builds the program.
set -euo pipefail
raiz=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
dados="$raiz/.dados"
porta=3307

faltam=()
command -v mono >/dev/null || faltam+=(mono-complete)
command -v xvfb-run >/dev/null || faltam+=(xvfb xauth)
command -v mariadbd >/dev/null || faltam+=(mariadb-server)
command -v cupsd >/dev/null || faltam+=(cups)
[ -e /usr/lib/cups/backend/cups-pdf ] || faltam+=(printer-driver-cups-pdf)
locale -a 2>/dev/null | grep -qi '^pt_BR.utf8$' || faltam+=(locales)
if [ ${#faltam[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${faltam[@]}" >/dev/null
fi
if ! locale -a 2>/dev/null | grep -qi '^pt_BR.utf8$'; then
    sed -i 's/^# *pt_BR.UTF-8/pt_BR.UTF-8/' /etc/locale.gen
    grep -q '^pt_BR.UTF-8' /etc/locale.gen || echo 'pt_BR.UTF-8 UTF-8' >> /etc/locale.gen
    locale-gen >/dev/null
fi
# The printer's stand-in: a CUPS queue that writes each print job as a PDF file (in ~/PDF), the default printer.
pgrep -x cupsd >/dev/null || cupsd
lpstat -p PDF >/dev/null 2>&1 || { lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd; lpadmin -d PDF; }

sql() { mariadb --protocol=socket -S "$dados/mysql.sock" -uroot "$@"; }
if ! sql -e 'SELECT 1' >/dev/null 2>&1; then
    if [ ! -d "$dados/mysql" ]; then
        mkdir -p "$dados"
        mariadb-install-db --user=root --datadir="$dados" --lower-case-table-names=1 --auth-root-authentication-method=normal >/dev/null
    fi
    (mariadbd --no-defaults --user=root --datadir="$dados" --socket="$dados/mysql.sock" --pid-file="$dados/mysql.pid" \
        --bind-address=127.0.0.1 --port=$porta --lower-case-table-names=1 --skip-log-bin \
        --character-set-server=utf8mb4 --collation-server=utf8mb4_general_ci >"$dados/erro.log" 2>&1 &)
    for _ in $(seq 60); do sql -e 'SELECT 1' >/dev/null 2>&1 && break; sleep 1; done
fi
banco_do_zero() {
sql <<'SQL'
DROP DATABASE IF EXISTS folha;
DROP DATABASE IF EXISTS veiculos;
CREATE DATABASE folha;
CREATE DATABASE veiculos;
CREATE USER IF NOT EXISTS 'folha'@'127.0.0.1' IDENTIFIED BY 'folha';
CREATE USER IF NOT EXISTS 'folha'@'localhost' IDENTIFIED BY 'folha';
GRANT ALL ON *.* TO 'folha'@'127.0.0.1';
GRANT ALL ON *.* TO 'folha'@'localhost';
SQL
sql folha < "$raiz/db/folha.sql"
}
if [ "${banco_novo:-1}" = 1 ] || ! sql -e 'USE folha' 2>/dev/null; then banco_do_zero; fi

dotnet build "$raiz/src/folhaNET.vbproj" -nologo -v q
export LANG=pt_BR.UTF-8 LC_ALL=pt_BR.UTF-8 MONO_IOMAP=all

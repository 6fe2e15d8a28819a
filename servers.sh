#!/bin/bash
# Starts the servers the program reaches, on this machine, and leaves them running:
# Debian's MariaDB server on 127.0.0.1:3306 with src/schema.sql loaded, and Debian's OpenSSH
# server on 127.0.0.1:22 with the account that SSHModule logs in with. Run it as root; it can
# run twice, and a server that already answers is left as it is.
set -e
cd "$(dirname "$0")"
DATA="$PWD/.servers/mariadb"
DB_PASSWORD=YOUR_DB_PASSWORD
answers() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

if ! answers 3306; then
    if [ ! -d "$DATA/mysql" ]; then
        mkdir -p "$DATA"
        mariadb-install-db --user=root --datadir="$DATA" --auth-root-authentication-method=normal >/dev/null
        NEW=1
    fi
    mariadbd --user=root --datadir="$DATA" --socket="$DATA/sock" --port=3306 --bind-address=127.0.0.1 >"$DATA.log" 2>&1 &
    for i in $(seq 60); do answers 3306 && break; sleep 1; done
    if [ -n "$NEW" ]; then
        mariadb --socket="$DATA/sock" -uroot -e "ALTER USER 'root'@'localhost' IDENTIFIED BY '$DB_PASSWORD';"
    fi
fi
mariadb -h127.0.0.1 -uroot -p"$DB_PASSWORD" < src/schema.sql

if ! answers 22; then
    ssh-keygen -A >/dev/null
    mkdir -p /run/sshd
    id ssh_user >/dev/null 2>&1 || useradd -m ssh_user
    echo 'ssh_user:YOUR_SSH_PASSWORD' | chpasswd
    /usr/sbin/sshd -p 22 -o ListenAddress=127.0.0.1 -o PasswordAuthentication=yes -o AllowTcpForwarding=yes
fi

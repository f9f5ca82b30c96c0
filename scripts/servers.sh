#!/bin/bash
# Starts every server eSymon uses on this machine; safe to run again (what runs is left running).
#   MariaDB 127.0.0.1:3306, database isymon from 001_esymon/src/sql/isymon.sql (loaded when missing)
#     with three program accounts: esadmin/Admin.123 (full access, Master), espower/Power.123
#     (power user, Supervizor), esreader/Reader.123 (select only, Reader)
#   SFTP (openssh-server, port 22) and FTP (vsftpd, port 21): account ftpuser/ftppass, files in /srv/esymon
#     (App.config FTP* keys; sFTPSubDir srv/esymon makes the SFTP paths /srv/esymon/...; FTP sees /srv/esymon as /)
#   SMTP receiver on port 25 with STARTTLS, messages kept in /tmp/esymon-mail (ESYMON_MAIL_DIR)
#   HTTPS version file server on port 8443 (scripts/update)
# Options: --reset-db drops and reloads the database and the accounts.
set -e
ROOT=$(cd "$(dirname "$0")/.." && pwd)
STATE=/var/lib/esymon
MAILDIR=${ESYMON_MAIL_DIR:-/tmp/esymon-mail}
FILES=/srv/esymon
HOSTS="files.example smtp.mailhost.example smtp.mailservice.example update.esymon.example www.solrotra.example"
up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
wait_up() { for _ in $(seq 1 50); do up "$1" && return 0; sleep 0.2; done; echo "port $1 is not up" >&2; return 1; }

# Packages a new machine lacks
missing=""
for p in mariadb-server openssh-server vsftpd openssl python3 ca-certificates ca-certificates-mono; do
  dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"
done
if [ -n "$missing" ]; then
  apt-get update && DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi

# Host names the code names
for h in $HOSTS; do
  grep -qE "^127\.0\.0\.1\s(.*\s)?$h(\s|$)" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts
done

# A CA that the system and Mono trust, and a certificate for the host names above
mkdir -p "$STATE" "$MAILDIR"
if [ ! -f "$STATE/server.crt" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=eSymon local CA" \
    -keyout "$STATE/ca.key" -out "$STATE/ca.crt" 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=files.example" -keyout "$STATE/server.key" \
    -out "$STATE/server.csr" 2>/dev/null
  printf 'subjectAltName=%s,DNS:localhost,IP:127.0.0.1\n' "$(printf 'DNS:%s,' $HOSTS | sed 's/,$//')" > "$STATE/san.ext"
  openssl x509 -req -in "$STATE/server.csr" -CA "$STATE/ca.crt" -CAkey "$STATE/ca.key" -CAcreateserial \
    -days 3650 -extfile "$STATE/san.ext" -out "$STATE/server.crt" 2>/dev/null
fi
if ! cmp -s "$STATE/ca.crt" /usr/local/share/ca-certificates/esymon-ca.crt; then
  cp "$STATE/ca.crt" /usr/local/share/ca-certificates/esymon-ca.crt
  update-ca-certificates >/dev/null 2>&1
  cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null
fi

# MariaDB and the schema
up 3306 || service mariadb start >/dev/null
wait_up 3306
if [ "$1" = "--reset-db" ]; then
  mariadb -e "DROP DATABASE IF EXISTS isymon; DROP USER IF EXISTS 'esadmin'@'localhost', 'espower'@'localhost', 'esreader'@'localhost';"
fi
if [ -z "$(mariadb -N -e "SHOW DATABASES LIKE 'isymon'")" ]; then
  mariadb < "$ROOT/001_esymon/src/sql/isymon.sql"
  mariadb isymon <<'SQL'
CREATE OR REPLACE USER 'esadmin'@'localhost' IDENTIFIED BY 'Admin.123';
CREATE OR REPLACE USER 'espower'@'localhost' IDENTIFIED BY 'Power.123';
CREATE OR REPLACE USER 'esreader'@'localhost' IDENTIFIED BY 'Reader.123';
GRANT ALL PRIVILEGES ON isymon.* TO 'esadmin'@'localhost' WITH GRANT OPTION;
GRANT CREATE USER ON *.* TO 'esadmin'@'localhost';
GRANT SELECT ON mysql.* TO 'esadmin'@'localhost';
GRANT SELECT, INSERT, UPDATE, DELETE, CREATE, CREATE TEMPORARY TABLES, EXECUTE ON isymon.* TO 'espower'@'localhost';
GRANT SELECT ON isymon.* TO 'esreader'@'localhost';
INSERT INTO Users (User_name, Email, Company, Role) VALUES ('esadmin', 'esadmin@mailhost.example', 'eSymon', 'Master'),
('espower', 'espower@mailhost.example', 'eSymon', 'Supervizor'), ('esreader', 'esreader@mailhost.example', 'eSymon', 'Reader');
CALL make_user_views('esadmin');
CALL make_user_views('espower');
CALL make_user_views('esreader');
-- the reader keeps its own settings and axes, and may run the general select
GRANT SELECT, INSERT, DELETE ON isymon.user_entries TO 'esreader'@'localhost';
GRANT SELECT, INSERT, DELETE ON isymon.AxesNum_esreader TO 'esreader'@'localhost';
GRANT EXECUTE ON PROCEDURE isymon.prepare_general_select TO 'esreader'@'localhost';
SQL
fi

# The file server account and its folders (GetActualFTPFolderName reads folder_structure.txt)
id ftpuser >/dev/null 2>&1 || useradd -d "$FILES" -s /bin/bash ftpuser
echo 'ftpuser:ftppass' | chpasswd
mkdir -p "$FILES"/Documents "$FILES"/GeolDok "$FILES"/Convergence "$FILES"/Emails "$FILES"/Archive
[ -f "$FILES/folder_structure.txt" ] || printf 'FolderName;Type\nDocuments;Dokumenty\nGeolDok;Geol_dok\nConvergence;Konvergence\n' > "$FILES/folder_structure.txt"
chown -R ftpuser: "$FILES"

# SFTP: password login, files only for ftpuser
if [ ! -f /etc/ssh/sshd_config.d/esymon.conf ]; then
  printf 'Match User ftpuser\n  PasswordAuthentication yes\n  ForceCommand internal-sftp\n' > /etc/ssh/sshd_config.d/esymon.conf
fi
up 22 || service ssh start >/dev/null
wait_up 22

# FTP: ftpuser is kept in its root /srv/esymon, so "/" names it (the dilatometry import lists "/" and moves
# its files to /Archive); a running server whose configuration changed is restarted with the new one
mkdir -p /var/run/vsftpd/empty
cat > "$STATE/vsftpd.new" <<'CONF'
listen=YES
listen_address=127.0.0.1
background=YES
anonymous_enable=NO
local_enable=YES
write_enable=YES
local_umask=022
chroot_local_user=YES
allow_writeable_chroot=YES
pasv_enable=YES
pasv_min_port=40000
pasv_max_port=40100
seccomp_sandbox=NO
isolate=NO
isolate_network=NO
secure_chroot_dir=/var/run/vsftpd/empty
pam_service_name=vsftpd
CONF
if ! cmp -s "$STATE/vsftpd.new" "$STATE/vsftpd.conf"; then
  pkill -xf "vsftpd $STATE/vsftpd.conf" || true
  while up 21; do sleep 0.2; done
fi
mv "$STATE/vsftpd.new" "$STATE/vsftpd.conf"
if ! up 21; then
  vsftpd "$STATE/vsftpd.conf"
  wait_up 21
fi

# SMTP receiver and the version file server
if ! up 25; then
  setsid nohup python3 "$ROOT/scripts/smtp_receiver.py" "$MAILDIR" "$STATE/server.crt" "$STATE/server.key" 25 \
    > "$STATE/smtp.log" 2>&1 < /dev/null &
  wait_up 25
fi
# the version file server always serves this checkout's scripts/update
if ! pgrep -f "version_server.py $ROOT/scripts/update " >/dev/null; then
  pkill -f version_server.py || true
  while up 8443; do sleep 0.2; done
  setsid nohup python3 "$ROOT/scripts/version_server.py" "$ROOT/scripts/update" "$STATE/server.crt" "$STATE/server.key" 8443 \
    > "$STATE/version.log" 2>&1 < /dev/null &
  wait_up 8443
fi
echo "eSymon servers are up (MariaDB 3306, SFTP 22, FTP 21, SMTP 25, version file https 8443)."

#!/usr/bin/env bash
# Stand-in for the FTP server that ServeurFTP talks to: Debian's vsftpd on 127.0.0.1:21, plain FTP
# and explicit FTPS, with the account of ServeurFTP's settings (ftpuser / ftppass, home /srv/ftp-test,
# which is the FTP root). The certificate for "localhost" is signed by a test CA that this script
# makes trusted by the system and by Mono. Needs root and the packages vsftpd, openssl, mono-complete.
# Runs the server in the background and returns once it answers.
set -eu
dir=/etc/ftp-test
user=${FTP_USER:-ftpuser} pass=${FTP_PASS:-ftppass} root=/srv/ftp-test
mkdir -p "$dir" "$root" /var/run/vsftpd/empty
id "$user" >/dev/null 2>&1 || useradd -d "$root" -s /bin/sh "$user"
echo "$user:$pass" | chpasswd
chown "$user" "$root"
if [ ! -f "$dir/server.pem" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=FTP test CA" \
    -keyout "$dir/ca.key" -out "$dir/ca.pem" 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -subj "/CN=localhost" -keyout "$dir/server.key" -out "$dir/server.csr" 2>/dev/null
  printf 'subjectAltName=DNS:localhost\n' > "$dir/ext.cnf"
  openssl x509 -req -in "$dir/server.csr" -CA "$dir/ca.pem" -CAkey "$dir/ca.key" -CAcreateserial \
    -days 3650 -extfile "$dir/ext.cnf" -out "$dir/server.pem" 2>/dev/null
  cp "$dir/ca.pem" /usr/local/share/ca-certificates/ftp-test-ca.crt
  update-ca-certificates >/dev/null 2>&1
  cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1
fi
cat > "$dir/vsftpd.conf" <<CONF
listen=YES
listen_address=127.0.0.1
background=NO
seccomp_sandbox=NO
anonymous_enable=NO
local_enable=YES
write_enable=YES
chroot_local_user=YES
allow_writeable_chroot=YES
secure_chroot_dir=/var/run/vsftpd/empty
pam_service_name=vsftpd
pasv_enable=YES
ssl_enable=YES
allow_anon_ssl=NO
force_local_logins_ssl=NO
force_local_data_ssl=NO
require_ssl_reuse=NO
strict_ssl_read_eof=NO
rsa_cert_file=$dir/server.pem
rsa_private_key_file=$dir/server.key
CONF
pkill -x vsftpd 2>/dev/null || true
vsftpd "$dir/vsftpd.conf" >/var/log/ftp-test.log 2>&1 &
for i in $(seq 50); do
  (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && exit 0
  sleep 0.2
done
echo "vsftpd did not start" >&2; exit 1

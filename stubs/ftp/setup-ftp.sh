#!/usr/bin/env bash
# Stand-in for the FTP servers the program talks to: the judges' PDA devices (device n at
# <setting PDAFTPAdresse>(n+150):2021, default ftp://192.168.5.) and the federation's file server (settings
# ExportFTPAdresse, GartaFenFTPAdresse, StammdatenFTPAdresse). Debian's vsftpd on loopback: one instance per
# device on 127.0.0.(n+150):2021 serving $FTPROOT/pda<nnn>, one on 127.0.0.1:2021 serving $FTPROOT/verband.
# The program logs in with its own user names and passwords; every login is let in (PAM pam_permit) and works
# as the local user ftp in the folder of the address it called.
# Usage: setup-ftp.sh [device numbers ...]   (default 1 to 20; n+150 must stay below 256)
set -euo pipefail
SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
FTPROOT=${DRANOVAN_FTPROOT:-/srv/dranovan-ftp}
CONF=/etc/vsftpd-dranovan
devices=("$@"); [ ${#devices[@]} -gt 0 ] || devices=($(seq 1 20))

$SUDO mkdir -p "$CONF" /var/run/vsftpd/empty
printf 'auth required pam_permit.so\naccount required pam_permit.so\nsession required pam_permit.so\n' \
  | $SUDO tee /etc/pam.d/vsftpd-dranovan >/dev/null

serve() {  # address folder
  local addr=$1 dir=$2
  $SUDO mkdir -p "$dir"
  $SUDO chown ftp:ftp "$dir"
  $SUDO tee "$CONF/$addr.conf" >/dev/null <<CONF
listen=YES
listen_ipv6=NO
listen_address=$addr
listen_port=2021
background=YES
anonymous_enable=NO
local_enable=YES
guest_enable=YES
guest_username=ftp
virtual_use_local_privs=YES
write_enable=YES
local_umask=022
local_root=$dir
chroot_local_user=YES
allow_writeable_chroot=YES
pam_service_name=vsftpd-dranovan
secure_chroot_dir=/var/run/vsftpd/empty
seccomp_sandbox=NO
isolate=NO
isolate_network=NO
CONF
  (exec 3<>"/dev/tcp/$addr/2021") 2>/dev/null || $SUDO vsftpd "$CONF/$addr.conf"
}

serve 127.0.0.1 "$FTPROOT/verband"
for n in "${devices[@]}"; do
  n=$((10#$n))
  serve "127.0.0.$((n + 150))" "$FTPROOT/pda$(printf %03d "$n")"
done

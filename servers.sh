#!/usr/bin/env bash
# Local servers for the tests and for trying the program (see README.md):
#   SMTP 127.0.0.1:2525 (aiosmtpd), storing every mail in the Maildir below;
#   POP3 127.0.0.1:1110 and POP3S 127.0.0.1:1995 (dovecot) serving that Maildir,
#        user "pdca", password "pdcapass" (USER/PASS and APOP);
#   the PDCA map stand-in on http://127.0.0.1:8088/ (stubs/pdcamap).
# Usage: servers.sh start|stop      Needs root (dovecot) and the Debian packages in README.md.
set -euo pipefail
root=/tmp/pdcapost-servers
mail=$root/mail
# Each server's process id is kept in a file when it starts; stop ends exactly those processes.
stop() {
  for pidfile in $root/dovecot/run/master.pid $root/smtp.pid $root/pdcamap.pid; do
    [ -f $pidfile ] || continue
    pid=$(cat $pidfile)
    if kill "$pid" 2>/dev/null; then
      while kill -0 "$pid" 2>/dev/null; do sleep 0.2; done
    fi
    rm -f $pidfile
  done
}
if [ "${1:-}" = stop ]; then stop; exit 0; fi
stop
mkdir -p $mail/Maildir/{new,cur,tmp} $root/dovecot/run
chown -R nobody:nogroup $mail
if [ ! -f $root/cert.pem ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=127.0.0.1 \
    -addext "subjectAltName=IP:127.0.0.1,DNS:localhost" -keyout $root/key.pem -out $root/cert.pem 2>/dev/null
  cert-sync --quiet --user $root/cert.pem
fi
echo "pdca:{PLAIN}pdcapass" > $root/dovecot/users
cat > $root/dovecot/dovecot.conf <<CONF
protocols = pop3
listen = 127.0.0.1
base_dir = $root/dovecot/run
state_dir = $root/dovecot/run
log_path = $root/dovecot/log
ssl = yes
ssl_cert = <$root/cert.pem
ssl_key = <$root/key.pem
disable_plaintext_auth = no
auth_mechanisms = plain apop
passdb {
  driver = passwd-file
  args = $root/dovecot/users
}
userdb {
  driver = static
  args = uid=nobody gid=nogroup home=$mail
}
mail_location = maildir:$mail/Maildir
pop3_uidl_format = %08Xu%08Xv
service pop3-login {
  inet_listener pop3 {
    port = 1110
  }
  inet_listener pop3s {
    port = 1995
    ssl = yes
  }
}
CONF
dovecot -c $root/dovecot/dovecot.conf > $root/dovecot-start.log 2>&1
setpriv --reuid=nobody --regid=nogroup --clear-groups /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 \
  -c aiosmtpd.handlers.Mailbox $mail/Maildir > $root/smtp.log 2>&1 &
echo $! > $root/smtp.pid
dotnet build -v q "$(dirname "$0")/stubs/pdcamap" -o $root/pdcamap > $root/pdcamap-build.log 2>&1
mono $root/pdcamap/pdcamap.exe 8088 pdca pdcapass 1.0.0 > $root/pdcamap.log 2>&1 &
echo $! > $root/pdcamap.pid
sleep 1
echo "servers started; mail in $mail/Maildir, notes posted to the PDCA map in $root/pdcamap.log"

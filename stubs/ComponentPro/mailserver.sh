#!/bin/bash
# Starts a private mail server on this machine for trying the mail jobs of the ComponentPro stand-in
# (Debian packages: postfix dovecot-imapd dovecot-pop3d dovecot-lmtpd; run as root):
#   SMTP 127.0.0.1:2525 (Postfix, login required)   POP3 127.0.0.1:1110   IMAP 127.0.0.1:1143 (Dovecot)
# All without TLS. Mail goes only to the domain seldelin.test, delivered into Dovecot through LMTP;
# every other destination is refused, so nothing leaves the machine.
# Accounts (user = address, password): praxis@seldelin.test / praxis, fax@seldelin.test / fax.
# usage: mailserver.sh [start|stop] [DIR]   (DIR default /tmp/seldelin-mail: config, mail and logs)
set -e
cmd=${1:-start}
dir=${2:-/tmp/seldelin-mail}
if [ "$cmd" = stop ]; then
  postfix -c "$dir/postfix" stop 2>/dev/null || true
  doveadm -c "$dir/dovecot.conf" stop 2>/dev/null || true
  exit 0
fi
mkdir -p "$dir/postfix" "$dir/postfix-spool" "$dir/postfix-data" "$dir/mail" "$dir/run" "$dir/state"
chown mail:mail "$dir/mail"
printf '%s\n' 'praxis@seldelin.test:{PLAIN}praxis' 'fax@seldelin.test:{PLAIN}fax' > "$dir/users"
cat > "$dir/dovecot.conf" <<CONF
base_dir = $dir/run
state_dir = $dir/state
log_path = $dir/dovecot.log
protocols = imap pop3 lmtp
listen = 127.0.0.1
ssl = no
disable_plaintext_auth = no
auth_mechanisms = plain login
first_valid_uid = 8
mail_location = maildir:$dir/mail/%d/%n
pop3_uidl_format = %08Xu%08Xv
passdb {
  driver = passwd-file
  args = scheme=PLAIN username_format=%u $dir/users
}
userdb {
  driver = static
  args = uid=mail gid=mail home=$dir/mail/%d/%n
}
service imap-login {
  inet_listener imap {
    port = 1143
  }
  inet_listener imaps {
    port = 0
  }
}
service pop3-login {
  inet_listener pop3 {
    port = 1110
  }
  inet_listener pop3s {
    port = 0
  }
}
service lmtp {
  inet_listener lmtp {
    address = 127.0.0.1
    port = 2424
  }
}
service auth {
  inet_listener {
    address = 127.0.0.1
    port = 12345
  }
}
CONF
cat > "$dir/postfix/main.cf" <<CONF
compatibility_level = 3.6
queue_directory = $dir/postfix-spool
data_directory = $dir/postfix-data
maillog_file = $dir/postfix.log
maillog_file_prefixes = $dir
myhostname = localhost.seldelin.test
inet_interfaces = loopback-only
inet_protocols = ipv4
mydestination =
alias_maps =
alias_database =
local_recipient_maps =
virtual_mailbox_domains = seldelin.test
virtual_transport = lmtp:inet:127.0.0.1:2424
default_transport = error:nur seldelin.test wird zugestellt
relay_transport = error:nur seldelin.test wird zugestellt
smtpd_sasl_auth_enable = yes
smtpd_sasl_type = dovecot
smtpd_sasl_path = inet:127.0.0.1:12345
smtpd_relay_restrictions = permit_sasl_authenticated, reject_unauth_destination
smtpd_recipient_restrictions = permit_sasl_authenticated, reject
smtpd_tls_security_level = none
CONF
cat > "$dir/postfix/master.cf" <<'CONF'
127.0.0.1:2525 inet n - n - - smtpd
pickup    unix  n - n 60 1 pickup
cleanup   unix  n - n -  0 cleanup
qmgr      unix  n - n 300 1 qmgr
rewrite   unix  - - n -  - trivial-rewrite
bounce    unix  - - n -  0 bounce
defer     unix  - - n -  0 bounce
trace     unix  - - n -  0 bounce
verify    unix  - - n -  1 verify
flush     unix  n - n 1000? 0 flush
proxymap  unix  - - n -  - proxymap
smtp      unix  - - n -  - smtp
relay     unix  - - n -  - smtp
showq     unix  n - n -  - showq
error     unix  - - n -  - error
retry     unix  - - n -  - error
discard   unix  - - n -  - discard
lmtp      unix  - - n -  - lmtp
anvil     unix  - - n -  1 anvil
scache    unix  - - n -  1 scache
postlog   unix-dgram n - n - 1 postlogd
CONF
doveadm -c "$dir/dovecot.conf" stop 2>/dev/null || true
dovecot -c "$dir/dovecot.conf"
postfix -c "$dir/postfix" stop 2>/dev/null || true
postfix -c "$dir/postfix" set-permissions >/dev/null 2>&1 || true
postfix -c "$dir/postfix" start
for port in 2525 1110 1143; do
  for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$port) 2>/dev/null && break; sleep 0.2; done
done

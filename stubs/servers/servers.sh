#!/bin/sh
# Stand-in for the centre's servers on 127.0.0.1: Postfix (SMTP :25), Dovecot (POP3 :110),
# pyftpdlib (FTP :21, program updates). Private instances; nothing under /etc or /var is used.
# usage: servers.sh start|stop|status|clean        (as root; no systemd needed)
#   start  stops a running instance first, then starts all three (re-runnable)
#   clean  empties all Maildirs (servers may stay up)
# Settings (environment variables): SRV (/tmp/peltano-srv: run files, Maildirs, FTP folder),
# SMTP_PORT (25), POP3_PORT (110), FTP_PORT (21), FTP_PASV (60000-60019), MAIL_UID/MAIL_GID (5000).
# Accounts: conf/users.txt. FTP folder: $SRV/ftp, refilled at start from ftp/ and the installer
# stand-in ../programs/bin/PELTANOUpdate.exe (built by `dotnet build stubs/programs/StandIn.vbproj`).
set -eu
HERE=$(cd "$(dirname "$0")" && pwd)
CONF=$HERE/conf
USERS=$CONF/users.txt
SRV=${SRV:-/tmp/peltano-srv}              # keep it short: Dovecot's unix sockets live below it
RUN=$SRV/run
MAILROOT=$SRV/mail                        # Maildirs: $MAILROOT/<local part lower-cased>/{cur,new,tmp}
FTPROOT=$SRV/ftp
INSTALLER=$HERE/../programs/bin/PELTANOUpdate.exe
SMTP_PORT=${SMTP_PORT:-25}
POP3_PORT=${POP3_PORT:-110}
FTP_PORT=${FTP_PORT:-21}
FTP_PASV=${FTP_PASV:-60000-60019}
MAIL_UID=${MAIL_UID:-5000}                # numeric owner of the Maildirs; no account needed
MAIL_GID=${MAIL_GID:-5000}
PY=/usr/bin/python3                       # Debian python (python3-pyftpdlib)

alive() { [ -s "$1" ] && kill -0 "$(cat "$1")" 2>/dev/null; }

listening() { "$PY" -c "import socket,sys; socket.create_connection(('127.0.0.1',int(sys.argv[1])),1).close()" "$1" 2>/dev/null; }

wait_port() {  # wait until 127.0.0.1:$1 accepts connections
  i=0
  until listening "$1"; do
    i=$((i+1)); [ $i -ge 50 ] && { echo "port $1 did not open (see $RUN/log)" >&2; return 1; }
    sleep 0.2
  done
}

render() {  # render template $1 to $2
  sed -e "s#@RUN@#$RUN#g" -e "s#@MAILROOT@#$MAILROOT#g" \
      -e "s#@SMTP_PORT@#$SMTP_PORT#g" -e "s#@POP3_PORT@#$POP3_PORT#g" \
      -e "s#@MAIL_UID@#$MAIL_UID#g" -e "s#@MAIL_GID@#$MAIL_GID#g" "$1" > "$2"
}

users() { grep -v '^[[:space:]]*\(#\|$\)' "$USERS" | tr -d '\r'; }

# recipient -> Maildir: one line per user (virtual(8) forbids $1 substitution), any domain,
# everything else to _other/
vmailbox_map() {
  for u in $(users | cut -d: -f1 | tr 'A-Z' 'a-z' | sort -u); do
    printf '/^%s@/\t%s/\n' "$(printf '%s' "$u" | sed 's/[][\\.^$*+?(){}|/]/\\&/g')" "$u"
  done
  printf '/@/\t_other/\n'
}

start() {
  stop >/dev/null 2>&1 || true
  for p in "$SMTP_PORT" "$POP3_PORT" "$FTP_PORT"; do
    if listening "$p"; then echo "port $p is already in use (system postfix/dovecot running?)" >&2; exit 1; fi
  done
  mkdir -p "$RUN/postfix" "$RUN/postfix-queue" "$RUN/postfix-data" "$RUN/log" \
           "$RUN/dovecot-state" "$MAILROOT" "$FTPROOT"
  chmod 755 "$SRV" "$RUN" "$RUN/postfix" "$RUN/postfix-queue" "$RUN/log"
  chown root:root "$RUN/postfix" "$RUN/postfix-queue"   # postfix insists on root-owned config + queue dirs
  chown postfix:postfix "$RUN/postfix-data"
  chown "$MAIL_UID:$MAIL_GID" "$MAILROOT"; chmod 755 "$MAILROOT"

  # --- Dovecot (POP3) ---
  render "$CONF/dovecot/dovecot.conf.in" "$RUN/dovecot.conf"
  users | awk -F: '{ printf "%s:{PLAIN}%s\n", tolower($1), substr($0, length($1)+2) }' > "$RUN/users.passwd"
  chown root:dovecot "$RUN/users.passwd"; chmod 640 "$RUN/users.passwd"
  # its master keeps stderr open: never leave it on the caller's pipe
  dovecot -c "$RUN/dovecot.conf" </dev/null >>"$RUN/log/dovecot.log" 2>&1 ||
    { tail -n 5 "$RUN/log/dovecot.log" >&2; exit 1; }
  wait_port "$POP3_PORT"

  # --- Postfix (SMTP) ---
  render "$CONF/postfix/main.cf.in"   "$RUN/postfix/main.cf"
  render "$CONF/postfix/master.cf.in" "$RUN/postfix/master.cf"
  vmailbox_map > "$RUN/postfix/vmailbox.regexp"
  postfix -c "$RUN/postfix" check            # also creates the queue sub-directories
  postfix -c "$RUN/postfix" start            # daemonizes; pid in $RUN/postfix-queue/pid/master.pid
  wait_port "$SMTP_PORT"

  # --- FTP (pyftpdlib) ---
  rm -rf "${FTPROOT:?}"/*
  cp "$HERE"/ftp/* "$FTPROOT"/
  if [ -f "$INSTALLER" ]; then cp "$INSTALLER" "$FTPROOT"/; else echo "note: $INSTALLER not built; not served" >&2; fi
  setsid sh -c 'echo $$ > "$0"; exec "$@"' "$RUN/ftp.pid" \
      "$PY" "$HERE/ftpd.py" "$FTP_PORT" "$USERS" "$FTPROOT" "$FTP_PASV" </dev/null >>"$RUN/log/ftp.log" 2>&1 &
  wait_port "$FTP_PORT"
  printf 'SMTP_PORT=%s\nPOP3_PORT=%s\nFTP_PORT=%s\n' "$SMTP_PORT" "$POP3_PORT" "$FTP_PORT" > "$RUN/ports"
  status
}

stop() {
  if alive "$RUN/postfix-queue/pid/master.pid"; then
    postfix -c "$RUN/postfix" stop || kill "$(cat "$RUN/postfix-queue/pid/master.pid")"
  fi
  for f in "$RUN/dovecot/master.pid" "$RUN/ftp.pid"; do
    if alive "$f"; then kill "$(cat "$f")"; fi
  done
  for f in "$RUN/postfix-queue/pid/master.pid" "$RUN/dovecot/master.pid" "$RUN/ftp.pid"; do
    i=0; while alive "$f" && [ $i -lt 50 ]; do sleep 0.1; i=$((i+1)); done
    if alive "$f"; then echo "still running: $f" >&2; fi
  done
  rm -f "$RUN/ftp.pid"
  return 0
}

status() {
  if [ -f "$RUN/ports" ]; then . "$RUN/ports"; fi
  for x in "postfix:$RUN/postfix-queue/pid/master.pid:$SMTP_PORT" \
           "dovecot:$RUN/dovecot/master.pid:$POP3_PORT" "ftp:$RUN/ftp.pid:$FTP_PORT"; do
    n=${x%%:*}; r=${x#*:}; f=${r%:*}; p=${r##*:}
    if alive "$f"; then echo "$n running pid $(tr -d ' ' < "$f") on 127.0.0.1:$p"; else echo "$n stopped"; fi
  done
}

case "${1:-}" in
  start) start ;;
  stop) stop ;;
  status) status ;;
  clean) rm -rf "${MAILROOT:?}"/* ;;
  *) echo "usage: $0 start|stop|status|clean" >&2; exit 2 ;;
esac

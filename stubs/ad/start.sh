#!/bin/bash
# Stand-in for the Active Directory domain controller: starts OpenLDAP slapd
# on ldap://localhost:389/ serving dc=corp,dc=example from seed.ldif.
# Usage: start.sh RUN_DIR   (fresh database and slapd.pid go into RUN_DIR)
set -eu
[ $# -eq 1 ] || { echo "usage: $0 RUN_DIR" >&2; exit 2; }
HERE=$(cd "$(dirname "$0")" && pwd)
mkdir -p "$1"
RUN=$(cd "$1" && pwd)
if [ -f "$RUN/slapd.pid" ] && kill -0 "$(cat "$RUN/slapd.pid")" 2>/dev/null; then
  echo "slapd already running (pid $(cat "$RUN/slapd.pid"))" >&2; exit 1
fi
rm -rf "$RUN/db" "$RUN/slapd.pid" && mkdir -p "$RUN/db"
sed -e "s|@DIR@|$HERE|g" -e "s|@RUN@|$RUN|g" "$HERE/slapd.conf" > "$RUN/slapd.conf"
/usr/sbin/slapadd -q -f "$RUN/slapd.conf" -l "$HERE/seed.ldif"
/usr/sbin/slapd -f "$RUN/slapd.conf" -h "ldap://localhost:389/" || {
  echo "slapd failed to start (port 389 in use, e.g. by the system slapd service?); details:" >&2
  echo "  /usr/sbin/slapd -f $RUN/slapd.conf -h ldap://localhost:389/ -d stats" >&2; exit 1; }
for i in $(seq 50); do
  if ldapsearch -x -LLL -H ldap://localhost:389 -b dc=corp,dc=example -s base dn >/dev/null 2>&1; then
    echo "slapd up (pid $(cat "$RUN/slapd.pid")), base dc=corp,dc=example"; exit 0
  fi
  sleep 0.2
done
echo "slapd did not answer within 10 s" >&2
exit 1

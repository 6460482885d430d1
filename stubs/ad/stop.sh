#!/bin/bash
# Stand-in for the Active Directory domain controller: stops the slapd that
# start.sh RUN_DIR started (only the pid in RUN_DIR/slapd.pid).
set -u
[ $# -eq 1 ] || { echo "usage: $0 RUN_DIR" >&2; exit 2; }
PIDFILE="$1/slapd.pid"
[ -f "$PIDFILE" ] || { echo "no $PIDFILE" >&2; exit 0; }
PID=$(cat "$PIDFILE")
kill "$PID" 2>/dev/null || true
for i in $(seq 50); do
  kill -0 "$PID" 2>/dev/null || { rm -f "$PIDFILE"; echo "slapd $PID stopped"; exit 0; }
  sleep 0.2
done
kill -9 "$PID" 2>/dev/null; sleep 0.2
kill -0 "$PID" 2>/dev/null && { echo "slapd $PID still running" >&2; exit 1; }
rm -f "$PIDFILE"; echo "slapd $PID killed"

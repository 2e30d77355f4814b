#!/usr/bin/env bash
# Stand-in for Microsoft SQL Server in JalsaFen's tests and runs: stops the TDS stand-in started by
# start.sh and, unless --stand-in-only is given, PostgreSQL too if start.sh was the one to start it.
PIDFILE=/tmp/jalsafen-sqlserver.pid
if [ -f "$PIDFILE" ]; then
  pid="$(cat "$PIDFILE")"
  if grep -q SqlServer.exe "/proc/$pid/cmdline" 2>/dev/null && kill "$pid"; then
    for _ in $(seq 50); do kill -0 "$pid" 2>/dev/null || break; sleep 0.1; done
  fi
  rm -f "$PIDFILE"
fi
if [ "${1:-}" != --stand-in-only ] && [ -f /tmp/jalsafen-postgres.started ]; then
  pg_ctlcluster 15 main stop && rm -f /tmp/jalsafen-postgres.started
fi
exit 0

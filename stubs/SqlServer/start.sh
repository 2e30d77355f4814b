#!/usr/bin/env bash
# Stand-in for Microsoft SQL Server in JalsaFen's tests and runs: starts PostgreSQL 15 (password
# logins on 127.0.0.1:5432, user postgres/postgres), drops and reloads the databases bdope, bdcnt,
# bdseg and bdpdv from <root>/db/BDOpe.sql ... BDPdv.sql, builds the TDS stand-in if needed and starts
# it in the background on 127.0.0.1:1433 (PID in /tmp/jalsafen-sqlserver.pid, log in
# /tmp/jalsafen-sqlserver.log). Usage: stubs/SqlServer/start.sh [repository root]   Stop: stop.sh
set -euo pipefail
HERE="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
ROOT="$(cd "${1:-$HERE/../..}" && pwd)"
PIDFILE=/tmp/jalsafen-sqlserver.pid LOG=/tmp/jalsafen-sqlserver.log PORT=1433
pg() { runuser -u postgres -- psql -X -q -v ON_ERROR_STOP=1 "$@"; }

# (a) PostgreSQL 15, cluster "main"
pg_lsclusters -h | grep -q '^15 *main ' || pg_createcluster 15 main >/dev/null
if ! pg_lsclusters -h | grep -q '^15 *main .*online'; then
  pg_ctlcluster 15 main start && touch /tmp/jalsafen-postgres.started
fi
for _ in $(seq 30); do pg -c 'SELECT 1' >/dev/null 2>&1 && break; sleep 1; done
HBA="$(pg -Atc 'SHOW hba_file')"
if ! grep -Eq '^host +all +all +127\.0\.0\.1/32 +(scram-sha-256|md5)' "$HBA"; then
  sed -i '1i host all all 127.0.0.1/32 scram-sha-256' "$HBA" && pg -c 'SELECT pg_reload_conf()' >/dev/null
fi
pg -c "ALTER USER postgres PASSWORD 'postgres'"

# (b) the databases, fresh from db/
"$HERE/stop.sh" --stand-in-only
for name in BDOpe BDCnt BDSeg BDPdv; do
  db="${name,,}"
  pg -c "DROP DATABASE IF EXISTS $db WITH (FORCE)" -c "CREATE DATABASE $db ENCODING 'UTF8' TEMPLATE template0"
  pg -d "$db" < "$ROOT/db/$name.sql" >/dev/null
done

# (c) the stand-in
EXE="$HERE/bin/Debug/net48/SqlServer.exe"
if [ ! -f "$EXE" ] || [ -n "$(find "$HERE" -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer "$EXE")" ]; then
  dotnet build "$HERE/SqlServer.vbproj" -nologo -v q >&2
fi
if (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null; then
  echo "port $PORT is already taken by a process that start.sh did not start" >&2; exit 1
fi
env -u MONO_IOMAP nohup mono "$EXE" "$PORT" >"$LOG" 2>&1 &
echo $! > "$PIDFILE"
for _ in $(seq 100); do
  (exec 3<>/dev/tcp/127.0.0.1/$PORT) 2>/dev/null && { echo "SQL Server stand-in on 127.0.0.1:$PORT (log $LOG)"; exit 0; }
  kill -0 "$(cat "$PIDFILE")" 2>/dev/null || break
  sleep 0.2
done
echo "the SQL Server stand-in did not start:" >&2; cat "$LOG" >&2; exit 1

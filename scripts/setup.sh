#!/usr/bin/env bash
# Makes this machine ready to run the program and its tests: Debian's Mono, Xvfb and PostgreSQL,
# PostgreSQL started, and the SQL Server stand-in (stubs/SqlServer) listening on 127.0.0.1:1433.
set -euo pipefail
cd "$(dirname "$0")/.."

if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v pg_ctlcluster >/dev/null; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb xauth postgresql >/dev/null
fi

version=$(ls /etc/postgresql | sort -n | tail -1)
pg_lsclusters -h | grep -q "^$version main" || pg_createcluster "$version" main >/dev/null
if ! pg_isready -q -h 127.0.0.1; then
  # A server that was killed leaves its socket's lock file behind, and PostgreSQL won't start
  # while the PID written in it is alive again as another of its user's processes.
  rm -f /var/run/postgresql/.s.PGSQL.5432.lock
  pg_ctlcluster "$version" main start
fi
until pg_isready -q -h 127.0.0.1; do sleep 0.5; done
su postgres -c "psql -q -c \"ALTER USER postgres PASSWORD 'postgres'\""

if ! (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; then
  dotnet build -v q -nologo stubs/SqlServer >/dev/null
  nohup dotnet stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll 1433 src/Database >/tmp/sqlserver-stand-in.log 2>&1 &
  until (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null; do
    kill -0 $! 2>/dev/null || { cat /tmp/sqlserver-stand-in.log; exit 1; }
    sleep 0.5
  done
fi

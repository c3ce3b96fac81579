# Sourced by test.sh and start.sh: starts what RegJin's database calls need on this machine,
# PostgreSQL with the schema and sample records of 001_WelsaNex/db and the SQL Server stand-in
# (stubs/SqlServerStandIn) in front of it, on the port that 001_WelsaNex/src/Web.config names.
# What it started is stopped when the script that sourced it exits.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
read -r pg_version pg_cluster pg_port pg_status _ < <(pg_lsclusters -h | head -n 1)
started_postgres=
standin_pid=
stop_database() {
    if [ -n "$standin_pid" ]; then kill "$standin_pid" 2>/dev/null || true; fi
    if [ -n "$started_postgres" ]; then pg_ctlcluster "$pg_version" "$pg_cluster" stop; fi
}
trap stop_database EXIT
if [ "$pg_status" != online ]; then
    pg_ctlcluster "$pg_version" "$pg_cluster" start
    started_postgres=1
fi
runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 -p "$pg_port" <<'SQL'
DROP DATABASE IF EXISTS welsanex WITH (FORCE);
DROP ROLE IF EXISTS welsanex;
CREATE ROLE welsanex LOGIN PASSWORD 'welsanex';
CREATE DATABASE welsanex OWNER welsanex;
SQL
export PGHOST=127.0.0.1 PGPORT=$pg_port PGUSER=welsanex PGPASSWORD=welsanex PGDATABASE=welsanex
psql -q -v ON_ERROR_STOP=1 -f "$root/001_WelsaNex/db/schema.sql" -f "$root/001_WelsaNex/db/sample.sql"
dotnet build -v q --nologo "$root/stubs/SqlServerStandIn" -o "$root/stubs/SqlServerStandIn/bin/out"
dotnet "$root/stubs/SqlServerStandIn/bin/out/SqlServerStandIn.dll" 14330 \
    "Host=$PGHOST;Port=$PGPORT;Username=$PGUSER;Password=$PGPASSWORD;Database=$PGDATABASE" &
standin_pid=$!
for _ in $(seq 100); do
    (exec 3<>/dev/tcp/127.0.0.1/14330) 2>/dev/null && break
    sleep 0.2
done

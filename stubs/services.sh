# Sourced by test.sh and start.sh: installs what is missing (Mono, Xvfb, PostgreSQL and its ODBC
# driver), starts Xvfb when there is no DISPLAY, starts PostgreSQL (clearing the files of one that
# was killed) and lays the stand-in company database "modad" anew (src/CompanyDb.sql, then the rows
# in stubs/CompanyDb-rows.sql), and puts stubs/ first on PATH with MONO_IOMAP=all.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
if ! command -v mono >/dev/null || ! command -v Xvfb >/dev/null || ! command -v pg_ctlcluster >/dev/null \
    || ! odbcinst -q -d -n "PostgreSQL Unicode" >/dev/null 2>&1; then
  apt-get update && apt-get install -y mono-complete xvfb postgresql odbc-postgresql unixodbc
fi
if [ -z "${DISPLAY:-}" ]; then  # Xvfb on the first free display; the read waits until it is ready
  exec 4< <(exec Xvfb -displayfd 1 -screen 0 1280x1024x24 2>/dev/null)
  read -r display <&4
  export DISPLAY=:$display
  xvfb=$!
  trap "kill $xvfb" EXIT
fi
if ! pg_isready -q; then  # clear what a killed server left behind, then start it
  rm -f /var/lib/postgresql/15/main/postmaster.pid /var/run/postgresql/.s.PGSQL.5432* /var/run/postgresql/15-main.pid
  pg_ctlcluster 15 main start
fi
PGOPTIONS="-c client_min_messages=warning" runuser -u postgres -- psql -q -v ON_ERROR_STOP=1 <<'SQL'
DROP DATABASE IF EXISTS modad WITH (FORCE);
DROP ROLE IF EXISTS modad;
CREATE ROLE modad LOGIN PASSWORD 'modad';
CREATE DATABASE modad OWNER modad;
SQL
PGPASSWORD=modad psql -q -h localhost -U modad -d modad -v ON_ERROR_STOP=1 \
  -f "$root/src/CompanyDb.sql" -f "$root/stubs/CompanyDb-rows.sql"
export MONO_IOMAP=all PATH="$root/stubs:$PATH"

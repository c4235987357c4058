#!/usr/bin/env bash
# Loads the PostgreSQL stand-in for obviTec's SQL Server database (run as root on Debian):
# makes sure PostgreSQL 15 runs, creates role obvitec/obvitec, (re)creates the databases obvitec and
# obvitec_Historico_Dados (the history database the program opens beside it; both day-month-year for dates written
# as text, as a Brazilian SQL Server login has them), and loads banco/*.sql in name order
# (banco/log/*.sql into the history database), stopping at the first error.
set -euo pipefail
cd "$(dirname "$0")"

if ! command -v pg_ctlcluster >/dev/null; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq postgresql >/dev/null
fi
pg_lsclusters -h | grep -q '^15 *main' || pg_createcluster 15 main
pg_ctlcluster 15 main start >/dev/null 2>&1 || true
for i in $(seq 1 30); do pg_isready -q -h localhost -p 5432 && break; sleep 1; done

sql() { su postgres -c "psql -X -q -v ON_ERROR_STOP=1 $*"; }

sql "-d postgres" <<'SQL'
DO $$ BEGIN
  IF NOT EXISTS (SELECT 1 FROM pg_roles WHERE rolname = 'obvitec') THEN CREATE ROLE obvitec LOGIN PASSWORD 'obvitec';
  ELSE ALTER ROLE obvitec LOGIN PASSWORD 'obvitec'; END IF;
END $$;
DROP DATABASE IF EXISTS obvitec WITH (FORCE);
DROP DATABASE IF EXISTS "obvitec_Historico_Dados" WITH (FORCE);
CREATE DATABASE obvitec OWNER obvitec ENCODING 'UTF8' TEMPLATE template0;
CREATE DATABASE "obvitec_Historico_Dados" OWNER obvitec ENCODING 'UTF8' TEMPLATE template0;
ALTER DATABASE obvitec SET search_path = dbo, public;
ALTER DATABASE obvitec SET DateStyle = 'ISO, DMY';
ALTER DATABASE "obvitec_Historico_Dados" SET search_path = dbo, public;
ALTER DATABASE "obvitec_Historico_Dados" SET DateStyle = 'ISO, DMY';
SQL

carregar() {  # database, files...
  local banco=$1; shift
  for f in "$@"; do
    sql "-d '$banco' -c 'SET ROLE obvitec' -c 'SET search_path = dbo, public' -f '$PWD/$f'" || { echo "carregar.sh: $f failed" >&2; exit 1; }
  done
}
carregar obvitec $(ls *.sql | sort)
carregar obvitec_Historico_Dados 00_base.sql $(cd . && ls log/*.sql | sort)
echo "carregar.sh: databases obvitec and obvitec_Historico_Dados loaded"

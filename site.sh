#!/usr/bin/env bash
# Builds the Death Details site and starts, where they are not running, what it runs on: PostgreSQL with the
# schema and seed (src/db/schema.sql), Mono's FastCGI server and nginx (nginx.conf) on http://127.0.0.1:8088.
#   ./site.sh start   builds, starts, and prints the address to open
#   ./site.sh test    builds, starts, and runs the tests
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
SITE=http://127.0.0.1:8088
# Signs in as U01 through the stand-in, then opens the seeded admission IP1001 (the page's query string, URL-encoded as ReturnUrl)
EXAMPLE="/SignIn.ashx?UserCode=U01&ReturnUrl=%2FEMR%2FDeathDetails.aspx%3FPt_No%3DPT5001%26IpNo%3DIP1001%26CvSlno%3D1%26TrSlno%3D1%26DoCode%3DD001%26AdmitDate%3D02%252F11%252F2026%2B09%253A30%253A00%2BAM"

listening() { (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; }

(cd src && npm install --no-audit --no-fund --silent && dotnet build -nologo -v q)

if ! listening 5432; then pg_ctlcluster "$(ls /etc/postgresql | sort -V | tail -n 1)" main start; fi
if [ -z "$(runuser -u postgres -- psql -tAc "SELECT 1 FROM pg_database WHERE datname = 'emr'")" ]; then
    runuser -u postgres -- psql -q -c "CREATE ROLE emr LOGIN PASSWORD 'emr'" -c "CREATE DATABASE emr OWNER emr"
    PGPASSWORD=emr psql -h 127.0.0.1 -U emr -d emr -q -v ON_ERROR_STOP=1 -f src/db/schema.sql
fi

mkdir -p run
if ! listening 9088; then
    setsid fastcgi-mono-server4 /applications=/:"$PWD/src" /socket=tcp:127.0.0.1:9088 > run/mono.log 2>&1 < /dev/null &
fi
if ! listening 8088; then nginx -p "$PWD/" -c nginx.conf; fi
for i in $(seq 60); do
    curl -sf -o /dev/null "$SITE/EMR/DoctorLookup.ashx?term=" && break
    sleep 1
done

case "${1:-start}" in
    start) echo "Open $SITE$EXAMPLE" ;;
    test) dotnet test tests/DeathDetails.Tests ;;
esac

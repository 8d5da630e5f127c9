#!/usr/bin/env bash
# H0209QF 発注伝票入力: installs what is missing (as root), prepares the database, builds, then
#   bash run.sh start   starts the program (database h0209qf)
#   bash run.sh test    runs the tests under Xvfb on a fresh database h0209qf_test
set -euo pipefail
cd "$(dirname "$0")"
need=""
for p in mono-runtime mono-devel libmono-system-windows-forms4.0-cil libmono-system-data4.0-cil libmono-i18n-cjk4.0-cil \
         xvfb postgresql fonts-ipafont-gothic; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
# PostgreSQL stands in for the Oracle server.
pg_ctlcluster 15 main start 2>/dev/null || true
sql() { su postgres -c "psql -tAqc \"$1\""; }
newdb() {
  [ "$(sql "select 1 from pg_roles where rolname='h0209qf'")" = 1 ] || sql "create role h0209qf login password 'h0209qf'"
  sql "create database $1 owner h0209qf" >/dev/null
  PGPASSWORD=h0209qf psql -h localhost -U h0209qf "$1" -q -v ON_ERROR_STOP=1 \
    -f src/db/schema.sql -f stubs/db/functions.sql -f stubs/db/sample.sql
}
export MONO_IOMAP=all FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
case "${1:-start}" in
  start)
    [ "$(sql "select 1 from pg_database where datname='h0209qf'")" = 1 ] || newdb h0209qf
    dotnet build -nologo -v q -clp:ErrorsOnly src/H0209QF.vbproj
    cd src/bin/Debug/net48 && exec mono H0209QF.exe ;;
  test)
    sql "drop database if exists h0209qf_test" >/dev/null; newdb h0209qf_test
    export H0209QF_DB="Host=localhost;Database=h0209qf_test;Username=h0209qf;Password=h0209qf"
    dotnet build -nologo -v q -clp:ErrorsOnly tests/H0209QF.Tests/H0209QF.Tests.vbproj
    out=tests/H0209QF.Tests/bin/Debug/net48
    # the runner sits beside the tests so that the program finds its INI folder at Application.StartupPath
    cp stubs/clsCommDB/INI/*.xml "$out"/INI/   # the shared settings as shipped
    cp -n ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/* "$out"/
    # a screen of its own for the forms: Xvfb picks a free display and writes its number once ready
    rm -f "$out/display"
    Xvfb -displayfd 1 -screen 0 1600x1200x24 -nolisten tcp >"$out/display" 2>/dev/null & xpid=$!
    trap 'kill $xpid' EXIT
    while [ ! -s "$out/display" ]; do sleep 0.2; done
    cd "$out" && DISPLAY=:$(cat display) mono xunit.console.exe H0209QF.Tests.dll -parallel none -noshadow -verbose ;;
esac

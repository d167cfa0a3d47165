#!/usr/bin/env bash
# Installs what is missing, starts MariaDB with the schema and sample rows, builds everything,
# makes the sample certificates, starts the stand-in servers and runs the tests under Xvfb.
set -e
cd "$(dirname "$0")/.."
ROOT=$PWD
need=""
for p in mono-complete mariadb-server xvfb fonts-nanum openssl make gcc; do dpkg -s $p >/dev/null 2>&1 || need="$need $p"; done
[ -z "$need" ] || { apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need; }
scripts/db.sh
dotnet build dalsaNix.slnx -nologo -v q
BIN=src/bin/Debug/net48; TBIN=tests/dalsaNix.Tests/bin/Debug/net48
make -s -C stubs/native OUT=$ROOT/$BIN
make -s -C stubs/native OUT=$ROOT/$TBIN
[ -f build/certs/doc01.p12 ] || stubs/make-certs.sh build/certs build/server-certs >/dev/null
mkdir -p build/test-certs && cp build/certs/doc01.p12 build/test-certs/

pids=""
trap 'kill $pids 2>/dev/null || true' EXIT
. scripts/stand-ins.sh
start_stand_ins 17101 17102 97
export MONO_IOMAP=all
PKGS=$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')
mono $PKGS/nunit.consolerunner/3.16.3/tools/nunit3-console.exe $TBIN/dalsaNix.Tests.dll \
  --inprocess --noresult --labels=After "$@"

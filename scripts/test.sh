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
mono stubs/HospitalService/bin/Debug/net48/HospitalService.exe 17102 > build/hospital-service.log &
pids="$pids $!"
mono stubs/CertServer/bin/Debug/net48/CertServer.exe 17101 build/server-certs \
  "Server=127.0.0.1;Port=3306;Uid=dalsanix;Pwd=dalsanix;Database=smartcms;CharSet=utf8mb4" > build/cert-server.log &
pids="$pids $!"
if [ -z "$DISPLAY" ]; then Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 & pids="$pids $!"; export DISPLAY=:97; fi
sleep 2
export MONO_IOMAP=all
PKGS=$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')
mono $PKGS/nunit.consolerunner/3.16.3/tools/nunit3-console.exe $TBIN/dalsaNix.Tests.dll \
  --inprocess --noresult --labels=After "$@"

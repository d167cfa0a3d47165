#!/usr/bin/env bash
# Starts the program with the stand-in servers it needs (stubs/), all on 127.0.0.1.
# Run scripts/test.sh once before, or the same install and build steps.
set -e
cd "$(dirname "$0")/.."
ROOT=$PWD
mysqladmin ping >/dev/null 2>&1 || scripts/db.sh
[ -f src/bin/Debug/net48/dalsaNix.exe ] || dotnet build dalsaNix.slnx -nologo -v q
make -s -C stubs/native OUT=$ROOT/src/bin/Debug/net48
[ -f build/certs/doc01.p12 ] || stubs/make-certs.sh build/certs build/server-certs >/dev/null
pids=""
trap 'kill $pids 2>/dev/null || true' EXIT
mono stubs/HospitalService/bin/Debug/net48/HospitalService.exe 7102 > build/hospital-service.log &
pids="$pids $!"
mono stubs/CertServer/bin/Debug/net48/CertServer.exe 7101 build/server-certs \
  "Server=127.0.0.1;Port=3306;Uid=dalsanix;Pwd=dalsanix;Database=smartcms;CharSet=utf8mb4" > build/cert-server.log &
pids="$pids $!"
if [ -z "$DISPLAY" ]; then Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & pids="$pids $!"; export DISPLAY=:99; fi
sleep 1
cd src/bin/Debug/net48 && MONO_IOMAP=all mono dalsaNix.exe

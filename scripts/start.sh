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
. scripts/stand-ins.sh
start_stand_ins 7101 7102 99
cd src/bin/Debug/net48 && MONO_IOMAP=all mono dalsaNix.exe

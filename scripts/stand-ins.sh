# Sourced by test.sh and start.sh: starts the stand-in servers of stubs/ on 127.0.0.1 and, without
# a DISPLAY, a private Xvfb; their process ids are added to $pids.
start_stand_ins() {  # certificate-server port, web-service port, display number
  mono stubs/HospitalService/bin/Debug/net48/HospitalService.exe $2 > build/hospital-service.log &
  pids="$pids $!"
  mono stubs/CertServer/bin/Debug/net48/CertServer.exe $1 build/server-certs \
    "Server=127.0.0.1;Port=3306;Uid=dalsanix;Pwd=dalsanix;Database=smartcms;CharSet=utf8mb4" > build/cert-server.log &
  pids="$pids $!"
  if [ -z "$DISPLAY" ]; then Xvfb :$3 -screen 0 1280x1024x24 >/dev/null 2>&1 & pids="$pids $!"; export DISPLAY=:$3; fi
  sleep 2
}

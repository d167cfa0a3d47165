#!/usr/bin/env bash
# Test-certificate maker standing in for the certificate authority / the members' issued
# certificates that the two certificate components (stubs/CertComponents) read.
#
# Usage: stubs/make-certs.sh <p12dir> <cerdir> [ids...]
#   ids      member ids, default: doc01 doc02 nurse01. An id written as "id:expired" gets a
#            certificate whose validity ended in the past (2020-01-01 .. 2021-01-01).
#   env CERT_PASS     password of every .p12 (default 1234)
#   env CERT_SUBJECT  subject prefix (default "/C=KR/O=dalsaNix Test/OU=EMR"); "/CN=<id>" is appended
#   env CERT_DAYS     validity of the member certificates in days (default 730)
#
# Makes a throw-away CA (its key lives in a temp folder and is deleted) and, for each id:
#   <p12dir>/<id>.p12  RSA-2048 key + certificate (+ CA certificate), password CERT_PASS.
#                      Written with PBE-SHA1-3DES for the key, the certificates left
#                      unencrypted (-certpbe NONE, so the components can list subject DNs
#                      before a password is typed) and a SHA-1 MAC: Mono 6.8 cannot read
#                      OpenSSL 3's default AES-256/PBKDF2 PKCS#12.
#   <cerdir>/<id>.cer  the certificate alone, PEM.
#   <p12dir>/ca.pem    the CA certificate (not a .p12, so the components ignore it).
# Nothing here is meant to be committed: pass output folders outside the source tree.
set -euo pipefail

if [ $# -lt 2 ]; then
    echo "usage: $0 <p12dir> <cerdir> [ids...]" >&2
    exit 2
fi
p12dir=$1; cerdir=$2; shift 2
ids=("$@")
[ ${#ids[@]} -eq 0 ] && ids=(doc01 doc02 nurse01)
pass=${CERT_PASS:-1234}
subj=${CERT_SUBJECT:-/C=KR/O=dalsaNix Test/OU=EMR}
days=${CERT_DAYS:-730}

mkdir -p "$p12dir" "$cerdir"
work=$(mktemp -d)
trap 'rm -rf "$work"' EXIT
mkdir "$work/newcerts"
: > "$work/index.txt"
echo 01 > "$work/serial"

cat > "$work/ca.cnf" <<EOF
[ ca ]
default_ca = testca
[ testca ]
dir = $work
database = \$dir/index.txt
new_certs_dir = \$dir/newcerts
certificate = \$dir/ca.pem
private_key = \$dir/ca.key
serial = \$dir/serial
default_md = sha256
default_days = $days
policy = pol_any
unique_subject = no
email_in_dn = no
copy_extensions = none
x509_extensions = member_ext
[ pol_any ]
countryName = optional
organizationName = optional
organizationalUnitName = optional
commonName = supplied
[ member_ext ]
basicConstraints = CA:FALSE
keyUsage = critical, digitalSignature, nonRepudiation
subjectKeyIdentifier = hash
authorityKeyIdentifier = keyid
EOF

openssl req -x509 -newkey rsa:2048 -nodes -sha256 -days 3650 \
    -subj "$subj/CN=Test Root CA" -keyout "$work/ca.key" -out "$work/ca.pem" 2>/dev/null
cp "$work/ca.pem" "$p12dir/ca.pem"

for spec in "${ids[@]}"; do
    id=${spec%%:*}
    dates=()
    if [ "$spec" != "$id" ]; then
        case ${spec#*:} in
            expired) dates=(-startdate 20200101000000Z -enddate 20210101000000Z) ;;
            *) echo "unknown option in '$spec' (only :expired)" >&2; exit 2 ;;
        esac
    fi
    openssl req -new -newkey rsa:2048 -nodes -subj "$subj/CN=$id" \
        -keyout "$work/$id.key" -out "$work/$id.csr" 2>/dev/null
    openssl ca -batch -config "$work/ca.cnf" -rand_serial -notext -preserveDN \
        "${dates[@]}" -in "$work/$id.csr" -out "$work/$id.pem" 2>"$work/ca.log" || { cat "$work/ca.log" >&2; exit 1; }
    openssl pkcs12 -export -inkey "$work/$id.key" -in "$work/$id.pem" -certfile "$work/ca.pem" \
        -name "$id" -keypbe PBE-SHA1-3DES -certpbe NONE -macalg sha1 \
        -passout "pass:$pass" -out "$p12dir/$id.p12"
    openssl x509 -in "$work/$id.pem" -out "$cerdir/$id.cer"
    echo "$id: $(openssl x509 -in "$work/$id.pem" -noout -subject -serial -enddate | tr '\n' ' ')"
done

#!/bin/bash
# Stand-in helper (stubs/SecurPharmServer): makes the test certificates of the SecurPharm stand-in
# in <dir>: a test CA (made trusted for Mono), the stand-in's server certificate for localhost
# (server.pfx, password "localhost") and one pharmacy client certificate as the stand-in holds it
# for download and for the token endpoint: users/<id>.crt and users/<id>.p12, whose password is the
# one-time password of the download.
# Usage: make-certs.sh <dir> [client id] [one-time password]
set -e
dir="${1:-.}"; id="${2:-apotheke-test}"; otp="${3:-246810}"
mkdir -p "$dir/users"
cd "$dir"
p12() { openssl pkcs12 -export -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 "$@"; }
if [ ! -f ca.crt ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=SecurPharm Stand-in Test CA" \
    -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign" \
    -keyout ca.key -out ca.crt 2>/dev/null
fi
if [ ! -f server.pfx ]; then
  openssl req -newkey rsa:2048 -nodes -subj "/CN=localhost" -keyout server.key -out server.csr 2>/dev/null
  printf "subjectAltName=DNS:localhost,IP:127.0.0.1\nextendedKeyUsage=serverAuth\n" > server.ext
  openssl x509 -req -in server.csr -CA ca.crt -CAkey ca.key -CAcreateserial -days 3650 -extfile server.ext -out server.crt 2>/dev/null
  p12 -passout pass:localhost -inkey server.key -in server.crt -certfile ca.crt -out server.pfx
fi
if [ ! -f "users/$id.p12" ]; then
  openssl req -newkey rsa:2048 -nodes -subj "/CN=$id" -keyout "users/$id.key" -out "users/$id.csr" 2>/dev/null
  printf "extendedKeyUsage=clientAuth\n" > client.ext
  openssl x509 -req -in "users/$id.csr" -CA ca.crt -CAkey ca.key -CAcreateserial -days 3650 -extfile client.ext -out "users/$id.crt" 2>/dev/null
  p12 -passout "pass:$otp" -inkey "users/$id.key" -in "users/$id.crt" -out "users/$id.p12"
  rm -f "users/$id.key" "users/$id.csr"
fi
if [ "$(id -u)" = "0" ]; then
  cp ca.crt /usr/local/share/ca-certificates/jalrera-securpharm-stand-in-ca.crt
  update-ca-certificates >/dev/null 2>&1 || true
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null
  # A second pass: removing an older certificate of the same subject also drops the new one from
  # Mono's hashed store in the first pass.
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || true
else
  cert-sync --user ca.crt >/dev/null
fi

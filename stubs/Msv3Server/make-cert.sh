#!/bin/bash
# Stand-in helper: makes the self-signed certificate for "localhost" that the local stand-ins of the
# wholesalers' servers (stubs/Msv3Server, stubs/SolraroServer) present, as <dir>/localhost.pfx
# (password "localhost"), and makes it trusted for Mono (system CA store + cert-sync).
# Usage: make-cert.sh <dir>
set -e
dir="${1:-.}"
mkdir -p "$dir"
if [ ! -f "$dir/localhost.pfx" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=localhost" \
    -addext "subjectAltName=DNS:localhost,IP:127.0.0.1" -addext "basicConstraints=critical,CA:TRUE" \
    -keyout "$dir/localhost.key" -out "$dir/localhost.crt" 2>/dev/null
  openssl pkcs12 -export -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass:localhost -inkey "$dir/localhost.key" -in "$dir/localhost.crt" -out "$dir/localhost.pfx"
fi
if [ "$(id -u)" = "0" ]; then
  cp "$dir/localhost.crt" /usr/local/share/ca-certificates/jalrera-stubs-localhost.crt
  update-ca-certificates >/dev/null 2>&1 || true
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null
  # A second pass: removing an older certificate of the same subject also drops the new one from
  # Mono's hashed store in the first pass.
  cert-sync --quiet /etc/ssl/certs/ca-certificates.crt >/dev/null 2>&1 || true
else
  cert-sync --user "$dir/localhost.crt"
fi

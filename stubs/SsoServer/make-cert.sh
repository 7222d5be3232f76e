#!/bin/bash
# Stand-in helper: makes the self-signed certificate for "localhost" that stubs/SsoServer presents,
# as <dir>/sso-localhost.pfx (password "localhost"). It is deliberately not made trusted: the
# sign-on accepts it by the thumbprint that the setting CertThumbprint names.
# Usage: make-cert.sh <dir>
set -e
dir="${1:-.}"
mkdir -p "$dir"
if [ ! -f "$dir/sso-localhost.pfx" ]; then
  tmp=$(mktemp -d)
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=localhost" \
    -addext "subjectAltName=DNS:localhost,IP:127.0.0.1" -keyout "$tmp/key.pem" -out "$tmp/cert.pem" 2>/dev/null
  openssl pkcs12 -export -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass:localhost \
    -inkey "$tmp/key.pem" -in "$tmp/cert.pem" -out "$dir/sso-localhost.pfx"
  rm -rf "$tmp"
fi
openssl pkcs12 -in "$dir/sso-localhost.pfx" -passin pass:localhost -nokeys 2>/dev/null | openssl x509 -noout -fingerprint -sha1 | sed "s/.*=//; s/://g"

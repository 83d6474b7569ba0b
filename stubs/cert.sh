#!/usr/bin/env bash
# WebStub certificate: makes (on first use) the self-signed certificate that WebStub, the
# stand-in for the sites the program calls on machines without internet, serves for https, and
# trusts it for this user's Mono with cert-sync --user. Files go to stubs/certs/ (not committed).
set -euo pipefail
dir="$(cd "$(dirname "$0")" && pwd)/certs"
mkdir -p "$dir"
if [ ! -f "$dir/webstub.pfx" ]; then
  hosts="www.baidu.com www.so.com www.sogou.com cn.bing.com www.bing.com www.google.com"
  san="$(printf 'DNS:%s,' $hosts)"
  # A new name each time, so that cert-sync adds it beside any earlier one.
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -sha256 \
    -subj "/CN=WebStub stand-in $(date +%s%N)" -addext "subjectAltName=${san%,}" \
    -keyout "$dir/webstub.key" -out "$dir/webstub.crt" 2>/dev/null
  # Old PKCS#12 algorithms, which Mono can read.
  openssl pkcs12 -export -in "$dir/webstub.crt" -inkey "$dir/webstub.key" -out "$dir/webstub.pfx" \
    -passout pass:webstub -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
fi
cert-sync --user "$dir/webstub.crt" >/dev/null

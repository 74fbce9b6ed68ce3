#!/usr/bin/env bash
# 代替の Web ホスト（stubs/WebHost）の localhost 用証明書を cert/ に作り（無いときだけ）、mono に信頼させる。
set -e
cd "$(dirname "$0")/.."
if [ ! -f cert/localhost.pfx ]; then
  mkdir -p cert
  # 名前（subject）は証明書ごとに変える。mono の信頼ストアは名前のハッシュで見分け、同じ名前の古い証明書があると信頼されない
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=localhost/O=DynamicHP $(date +%s)" \
    -addext "subjectAltName=DNS:localhost,IP:127.0.0.1" -keyout cert/localhost.key -out cert/localhost.pem 2>/dev/null
  openssl pkcs12 -export -in cert/localhost.pem -inkey cert/localhost.key -out cert/localhost.pfx -passout pass: \
    -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
fi
cert-sync --quiet --user cert/localhost.pem

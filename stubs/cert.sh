#!/usr/bin/env bash
# 代替の Web ホスト（stubs/WebHost）の localhost 用証明書を cert/ に作り（無いときだけ）、mono に信頼させる。
set -e
cd "$(dirname "$0")/.."
if [ ! -f cert/localhost.pfx ]; then
  mkdir -p cert
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=localhost \
    -addext "subjectAltName=DNS:localhost,IP:127.0.0.1" -keyout cert/localhost.key -out cert/localhost.pem 2>/dev/null
  openssl pkcs12 -export -in cert/localhost.pem -inkey cert/localhost.key -out cert/localhost.pfx -passout pass: \
    -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
fi
cert-sync --quiet --user cert/localhost.pem

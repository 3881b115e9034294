#!/bin/bash
# Makes, once, the chat server replacement's CA and its TLS certificate for the four host names
# (certs/ca.pem, certs/servidor.pfx) and has Mono trust the CA for this user.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p certs && cd certs
if [ ! -f servidor.pfx ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=ChatServer stub CA $(date +%s%N)" \
        -keyout ca.key -out ca.pem 2>/dev/null
    openssl req -newkey rsa:2048 -nodes -subj "/CN=chat.example" -keyout servidor.key -out servidor.csr 2>/dev/null
    printf 'subjectAltName=DNS:chatserver.example,DNS:servidor.example,DNS:chat.example,DNS:chatservice.example\nextendedKeyUsage=serverAuth\n' > ext.cnf
    openssl x509 -req -in servidor.csr -CA ca.pem -CAkey ca.key -CAcreateserial -days 3650 \
        -extfile ext.cnf -out servidor.pem 2>/dev/null
    openssl pkcs12 -export -passout pass: -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1 -inkey servidor.key -in servidor.pem -certfile ca.pem -out servidor.pfx
fi
cert-sync --user ca.pem >/dev/null

#!/usr/bin/env bash
# Starts folha.NET (under Xvfb where there is no display); the database is made from db/folha.sql when it
# does not exist yet. Beside it runs the eSocial service's stand-in, on 127.0.0.1 at the database's port + 1000,
# until the program ends; the test certificate that signs S-1300 is made once in .dados/ (README, eSocial).
set -euo pipefail
cd "$(dirname "$0")"
banco_novo=0
. db/servidor.sh
exe=src/bin/Debug/net48/folhaNET.exe
[ -f "$dados/certificado.pfx" ] || openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=folha.NET teste" \
    -keyout /dev/stdout -out /dev/stdout 2>/dev/null | openssl pkcs12 -export -out "$dados/certificado.pfx" -passout pass:folha \
    -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1   # Mono reads no pfx of OpenSSL 3's default ciphers
dotnet build stubs/ServicoESocial/ServicoESocial.vbproj -nologo -v q
mono stubs/ServicoESocial/bin/Debug/net48/ServicoESocial.exe "http://127.0.0.1:$((porta + 1000))/" &
servico=$!
trap 'kill $servico' EXIT
if [ -n "${DISPLAY:-}" ]; then mono "$exe"; else xvfb-run -a mono "$exe"; fi

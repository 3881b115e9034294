#!/bin/bash
# Starts WindowsMulti1 against the chat server's replacement (stubs/ChatServer) with the browser
# engine's stand-in (stubs/MonoWebKit): builds them, puts the stand-in beside the program, trusts
# the replacement's CA, starts it on 127.0.0.1:$PORTA (8642 unless set) and runs the program through
# it; the replacement's log (with the passwords it "mails") goes to the terminal, and it stops when
# the program closes.
set -euo pipefail
cd "$(dirname "$0")/.."
PORTA=${PORTA:-8642}
dotnet build src -nologo -v q
dotnet build stubs/ChatServer -nologo -v q
dotnet build stubs/MonoWebKit -nologo -v q
mono stubs/MonoWebKit/bin/Debug/net48/MonoWebKit.exe src/bin/Debug/net48
bash stubs/ChatServer/certificado.sh
mono stubs/ChatServer/bin/Debug/net48/ChatServer.exe "$PORTA" stubs/ChatServer/certs &
SERVIDOR=$!
trap 'kill $SERVIDOR' EXIT
sleep 1
export ALSA_CONFIG_PATH=/usr/share/alsa/alsa.conf:$PWD/stubs/som-nulo.conf
export LANG=pt_BR.UTF-8 MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit http_proxy=http://127.0.0.1:$PORTA https_proxy=http://127.0.0.1:$PORTA
cd src/bin/Debug/net48
mono WindowsMulti1.exe

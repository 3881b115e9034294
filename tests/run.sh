#!/bin/bash
# The README's test command: builds the program, the chat server's replacement, the browser engine's
# stand-in and the tests, puts the stand-in beside them, trusts the replacement's CA, starts the
# replacement for the tests and runs them under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
bash stubs/ChatServer/certificado.sh
dotnet build tests -nologo -v q
mono stubs/MonoWebKit/bin/Debug/net48/MonoWebKit.exe tests/bin/Debug/net48
export LANG=pt_BR.UTF-8 MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit
export ALSA_CONFIG_PATH=/usr/share/alsa/alsa.conf:$PWD/stubs/som-nulo.conf
export http_proxy=http://127.0.0.1:${PORTA:-8643} https_proxy=http://127.0.0.1:${PORTA:-8643}
export CHATSERVER_LOG=$PWD/tests/bin/chatserver.log
mono stubs/ChatServer/bin/Debug/net48/ChatServer.exe "${http_proxy##*:}" stubs/ChatServer/certs > "$CHATSERVER_LOG" 2>&1 &
trap "kill $!" EXIT
for i in $(seq 100); do grep -q ouvindo "$CHATSERVER_LOG" && break; sleep 0.2; done
xvfb-run -a -s "-screen 0 1024x768x24" dotnet test tests --no-build --logger "console;verbosity=normal" "$@"

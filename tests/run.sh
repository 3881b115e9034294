#!/bin/bash
# The README's test command: builds the program and the tests and runs them under Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
export LANG=pt_BR.UTF-8 MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1024x768x24" dotnet test tests --logger "console;verbosity=normal"

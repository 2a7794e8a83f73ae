#!/usr/bin/env bash
# Starts Arquivo under Mono: builds it when needed, sets up the printer stand-in and the
# environment it expects, and runs it under xvfb-run when there is no X display.
set -e
cd "$(dirname "$0")"
if [ ! -f build/Arquivo.exe ] || [ -n "$(find src stubs -newer build/Arquivo.exe -type f | head -1)" ]; then
  dotnet build src/Arquivo.vbproj -nologo -v q -o build
fi
bash stubs/printer.sh
export MONO_IOMAP=all LANG=pt_PT.UTF-8 PATH="$PWD/stubs:$PATH"
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" mono build/Arquivo.exe "$@"
fi
exec mono build/Arquivo.exe "$@"

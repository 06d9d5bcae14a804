#!/bin/sh
# Builds the program into out/ and starts it under Mono with the stand-ins of stubs/ (see README).
set -e
cd "$(dirname "$0")"
dotnet build src/SoltaVio1.vbproj -o out -nologo -v q -clp:ErrorsOnly
for stub in XpBilder Notepad; do dotnet build stubs/$stub -o stubs/bin -nologo -v q -clp:ErrorsOnly; done
chmod +x stubs/bin/notepad.exe
mkdir -p xpbilder
mono stubs/bin/XpBilder.exe 8765 "$PWD/xpbilder" &
trap 'kill $!' EXIT
cd out
export MONO_IOMAP=all PATH="$PWD/../stubs/bin:$PATH" http_proxy=http://127.0.0.1:8765
if [ -n "$DISPLAY" ]; then mono SoltaVio1.exe; else xvfb-run -a mono SoltaVio1.exe; fi

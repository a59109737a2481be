#!/usr/bin/env bash
# Starts ElvaRen under Xvfb in the current folder, with the card writer stand-in on the far end of
# /dev/ttyUSB0 (the program's COM1). Arguments go to the program: ./start.sh W shows the Wartung menu.
# Lay a chip on the writer:  echo '#|04A1B2C3' > chip.txt      Take it away:  rm chip.txt
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src/ElvaRen.vbproj" -nologo -v q
dotnet build "$here/stubs/CardWriter/CardWriter.vbproj" -nologo -v q
rm -f "$PWD/writer"
socat pty,raw,echo=0,link=/dev/ttyUSB0 pty,raw,echo=0,link="$PWD/writer" &
socat=$!
while [ ! -e "$PWD/writer" ]; do sleep 0.1; done
mono "$here/stubs/CardWriter/bin/Debug/net48/CardWriter.exe" "$PWD/writer" "$PWD/chip.txt" &
writer=$!
trap 'kill $writer $socat' EXIT
LANG=de_DE.UTF-8 xvfb-run -a -s "-screen 0 1600x1000x24" mono "$here/src/bin/Debug/net48/ElvaRen.exe" "$@"

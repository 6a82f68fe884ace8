#!/bin/sh
# Starts the program the README's way: builds it and the page engine stand-in, puts the stand-ins
# from stubs/ in place, serves the stand-in chat room on http://127.0.0.1:8000/room.html and runs
# GaldaLia.exe under Mono, under Xvfb when there is no display. Xvfb is kept until the copy that
# the first start's Application.Restart opens has closed too.
cd "$(dirname "$0")" || exit 1
dotnet build src -v q -nologo && dotnet build stubs/browser -v q -nologo || exit 1
stubs/ie-install.sh
mkdir -p C:/lorvera
python3 -m http.server 8000 --bind 127.0.0.1 -d stubs/site >/dev/null 2>&1 &
trap 'kill $!' EXIT
export MONO_IOMAP=all MONO_BROWSER_ENGINE=webkit MONO_PATH="$PWD/stubs/browser/bin/Debug/net48" PATH="$PWD/stubs:$PATH"
run='mono src/bin/Debug/net48/GaldaLia.exe; while pgrep -f "^[^ ]*mono [^ ]*GaldaLia[.]exe" >/dev/null; do sleep 1; done'
if [ -n "$DISPLAY" ]; then sh -c "$run"; else xvfb-run -a -s "-screen 0 1600x1200x24" sh -c "$run"; fi

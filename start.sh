#!/bin/sh
# Starts the program the README's way: builds it, puts the stand-ins from stubs/ in place and
# runs GaldaLia.exe under Mono, under Xvfb when there is no display. Xvfb is kept until the
# copy that the first start's Application.Restart opens has closed too.
cd "$(dirname "$0")" || exit 1
dotnet build src -v q -nologo || exit 1
stubs/ie-install.sh
mkdir -p C:/lorvera
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
run='mono src/bin/Debug/net48/GaldaLia.exe; while pgrep -f "^[^ ]*mono [^ ]*GaldaLia[.]exe" >/dev/null; do sleep 1; done'
if [ -n "$DISPLAY" ]; then sh -c "$run"; else xvfb-run -a -s "-screen 0 1600x1200x24" sh -c "$run"; fi

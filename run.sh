#!/usr/bin/env bash
# Builds everything and lays out the Projector's folder, then runs it under Mono and Xvfb.
#   bash run.sh test                  run every test
#   bash run.sh start PARAM           start the Projector with its launch parameter
#   bash run.sh room PARAM CALLS      start it through the live-room stand-in, with the page's calls in CALLS
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# Where the Projector looks for its files: Program Files is "" under Mono.
base=/dalraFen/projector
# -noreset: a client that connects while Xvfb resets after the last one left cannot open the display
screens='-screen 0 1280x1024x24 -screen 1 1024x768x24 +xinerama -noreset'

gcc -shared -fPIC -o stubs/user32/libuser32.so stubs/user32/user32.c -lX11
dotnet build Projector.slnx -v q -nologo
mkdir -p "$base" /usr/share/dalraFen/projector   # its log folder under Mono
cp -r 003_Projector/src/bin/Debug/net48/. stubs/MidaTroEngine/bin/Debug/net48/MidaTroEngine.exe \
    stubs/LiveRoom/bin/Debug/net48/LiveRoom.exe stubs/Projector.exe.config stubs/user32/libuser32.so "$base/"

if [ -z "${DISPLAY:-}" ] && [ "$1" != test ]; then
    export DISPLAY=:$((RANDOM % 400 + 100))
    Xvfb "$DISPLAY" $screens >/dev/null 2>&1 &
    trap 'kill $!' EXIT
    sleep 1
fi
case "$1" in
    test) xvfb-run -a -s "$screens" dotnet test Projector.slnx --no-build ;;
    start) mono "$base/Projector.exe" "$2" ;;
    room) mono "$base/LiveRoom.exe" "$2" < "$3" ;;
esac

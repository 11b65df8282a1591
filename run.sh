#!/bin/bash
# Starts Library Loader as a user runs it: builds it, lays out the stand-ins (stubs/setup.sh),
# starts Xvfb when there is no display, and runs it under Mono. Arguments go to the program
# (for example /minimized).
set -e
cd "$(dirname "$0")"
dotnet build LibraryLoader/LibraryLoader.vbproj -c Release -v q -nologo
out="$(pwd)/LibraryLoader/bin/Release/net48"
state="$HOME/.library-loader-stand-ins"
bash stubs/setup.sh "$out" "$state"
for tool in DSPCB DSPRO PULSONIX EASYPC; do export ${tool}_LIBRARIES="$state/cad/libraries/$tool"; done
if [ -z "$DISPLAY" ]; then
    exec 3< <(Xvfb -displayfd 1 -screen 0 1600x1000x24 2>/dev/null)
    read -r display <&3
    export DISPLAY=":$display"
fi
export MONO_IOMAP=all
exec mono "$out/Library Loader.exe" "$@"

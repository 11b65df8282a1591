#!/bin/bash
# Builds everything and runs all tests under Mono, on Xvfb when there is no display, with a
# throw-away home (settings, Mono registry) and the stand-ins from stubs/.
set -e
cd "$(dirname "$0")"
root="$(pwd)"
dotnet build LibraryLoader.slnx -c Release -v q -nologo
runner="$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)"
export HOME="$(mktemp -d)" MONO_IOMAP=all
trap 'kill $xvfb $(cat "$HOME/stand-ins/portal.pid" 2>/dev/null) 2>/dev/null; rm -rf "$HOME"' EXIT
if [ -z "$DISPLAY" ]; then
    exec 3< <(Xvfb -displayfd 1 -screen 0 1600x1000x24 2>/dev/null)
    xvfb=$!
    read -r display <&3
    export DISPLAY=":$display"
fi
bash stubs/setup.sh "$root/tests/LibraryLoader.Tests/bin/Release/net48" "$HOME/stand-ins"
mono "$runner" "$root/tests/LibLists.Tests/bin/Release/net48/LibLists.Tests.dll" \
    "$root/tests/LibraryLoader.Tests/bin/Release/net48/LibraryLoader.Tests.dll" -noshadow -noappdomain -parallel none

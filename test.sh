#!/bin/bash
# Builds everything and runs all tests under Mono, on Xvfb when there is no display, with a
# throw-away home (settings, Mono registry) and the stand-ins from stubs/.
set -e
cd "$(dirname "$0")"
root="$(pwd)"
dotnet build LibraryLoader.slnx -c Release -v q -nologo
runner="$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)"
export HOME="$(mktemp -d)" MONO_IOMAP=all
trap 'kill $xvfb 2>/dev/null; pkill -f "$HOME/stand-ins/"; rm -rf "$HOME"' EXIT
if [ -z "$DISPLAY" ]; then
    exec 3< <(Xvfb -displayfd 1 -noreset -screen 0 1600x1000x24 2>/dev/null)
    xvfb=$!
    read -r display <&3
    export DISPLAY=":$display"
fi
state="$HOME/stand-ins"
bash stubs/setup.sh "$root/tests/LibraryLoader.Tests/bin/Release/net48" "$state"
for tool in DSPCB DSPRO PULSONIX EASYPC; do export ${tool}_LIBRARIES="$state/cad/libraries/$tool"; done
# Mono's Windows Forms may crash while finalizing after the last test, so the verdict is taken
# from the runner's XML report: every assembly run, no test failed.
mono "$runner" "$root/tests/LibLists.Tests/bin/Release/net48/LibLists.Tests.dll" \
    "$root/tests/LibraryLoader.Tests/bin/Release/net48/LibraryLoader.Tests.dll" \
    -noshadow -noappdomain -parallel none -xml "$HOME/results.xml" || true
python3 - "$HOME/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
assemblies = ET.parse(sys.argv[1]).getroot().findall("assembly")
bad = sum(int(a.get("failed")) + int(a.get("errors")) for a in assemblies)
ran = sum(int(a.get("total")) for a in assemblies)
print(f"{ran} tests in {len(assemblies)} assemblies, {bad} failed")
sys.exit(0 if len(assemblies) == 2 and ran and not bad else 1)
PY

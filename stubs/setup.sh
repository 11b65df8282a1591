#!/bin/bash
# Lays out the stand-ins a run of Library Loader needs on this machine (see README, "Stand-ins"):
#   - the shell32 stand-in (libshell32stub.so) beside the program, for the <dllmap> in its .config;
#   - Mono's registry: the Run key that Windows always has (UpdateXML opens it);
#   - stand-in installs of the CAD tools whose dialogs look for one (cad/): registry entries,
#     PADS' ini files, programs that the dialogs start, library folders;
#   - the parts portal stand-in: a CA that Mono trusts, a certificate for the portal's host names,
#     the host names pointed at this machine, and portal.py started on port 443 (its pid in
#     $state/portal.pid).
# Usage: stubs/setup.sh <folder of Library Loader.exe> <state folder>
set -e
stubs="$(cd "$(dirname "$0")" && pwd)"
out="$1"
state="$2"
mkdir -p "$state"
gcc -shared -fPIC -O2 -o "$out/libshell32stub.so" "$stubs/shell32/shell32stub.c"
csharp -e 'Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Run").Close();' >/dev/null

# CAD tools, installed under $state/cad.
cad="$state/cad"
sdd="$cad/MentorGraphics/SDD_HOME"
mkdir -p "$sdd/Programs" "$cad/PADS/Libraries" "$cad/TARGET" "$cad/Pulsonix/STEP" "$cad/Pulsonix/Program"
for tool in DSPCB DSPRO PULSONIX EASYPC; do
    for type in Components PCB Schematic; do mkdir -p "$cad/libraries/$tool/$type"; done
    touch "$cad/libraries/$tool/Components/$tool Parts.cml" "$cad/libraries/$tool/PCB/$tool Footprints.psl" \
          "$cad/libraries/$tool/Schematic/$tool Symbols.ssl"
done
cp "$stubs/cad/idle-tool.sh" "$sdd/Programs/powerlogic"
cp "$stubs/cad/idle-tool.sh" "$sdd/Programs/powerpcb"
cp "$stubs/cad/idle-tool.sh" "$cad/Pulsonix/Program/Pulsonix"
cp "$stubs/cad/TarV20.py" "$cad/TARGET/TarV20"
cp "$stubs/cad/target-categories.txt" "$cad/TARGET/categories.txt"
for lib in Common Passives Connectors; do touch "$cad/PADS/Libraries/$lib.pt9"; done
for ini in powerlogic powerpcb; do
    {
        printf '[Library_List]\r\n'
        n=0
        for lib in "$cad"/PADS/Libraries/*.pt9; do
            printf 'Lib%d="%s"\r\n' $n "${lib%.pt9}"; n=$((n + 1))
        done
        printf 'Synchronize=1\r\n'
    } > "$sdd/Programs/$ini.ini"
done
csharp -e "
var cr = Microsoft.Win32.Registry.ClassesRoot;
cr.CreateSubKey(@\"PowerLogic.Schematic\shell\open\command\").SetValue(\"\", @\"$sdd/Programs/powerlogic \"\"%1\"\"\");
cr.CreateSubKey(@\"PowerPCB.Design\shell\open\command\").SetValue(\"\", @\"$sdd/Programs/powerpcb \"\"%1\"\"\");
cr.CreateSubKey(@\"T3001file\Shell\open\command\").SetValue(\"\", @\"$cad/TARGET/TarV20 \"\"%1\"\"\");
Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@\"SOFTWARE\Pulsonix\Pulsonix\").SetValue(\"PATH\", @\"$cad/Pulsonix/Program/Pulsonix\");
Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@\"SOFTWARE\Pulsonix\Pulsonix 12.0\Libraries\STEPmodels\Dirs\").SetValue(\"Dir0\", @\"$cad/Pulsonix/STEP\");
" >/dev/null

# Parts portal: every host name the program uses, bare and with the web prefixes it knows.
hosts=""
for name in partsportal.example partsearch.example ecadportal.example parts-search.example; do
    for prefix in "" rs. mouser.; do hosts="$hosts $prefix$name"; done
done
if [ ! -f "$state/server.pem" ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=Parts portal stand-in CA" \
        -keyout "$state/ca.key" -out "$state/ca.crt" 2>/dev/null
    openssl req -newkey rsa:2048 -nodes -subj "/CN=partsportal.example" \
        -keyout "$state/server.key" -out "$state/server.csr" 2>/dev/null
    printf 'subjectAltName=%s\n' "$(for h in $hosts; do printf 'DNS:%s,' "$h"; done | sed 's/,$//')" > "$state/san.ext"
    openssl x509 -req -in "$state/server.csr" -CA "$state/ca.crt" -CAkey "$state/ca.key" -CAcreateserial \
        -days 3650 -extfile "$state/san.ext" -out "$state/server.crt" 2>/dev/null
    cat "$state/server.crt" "$state/server.key" > "$state/server.pem"
fi
cert-sync --quiet --user "$state/ca.crt" >/dev/null
if ! grep -q "parts portal stand-in" /etc/hosts; then
    echo "127.0.0.1$hosts # parts portal stand-in" >> /etc/hosts
fi
# One portal on port 443 at a time: an earlier one (of a run or a test run) makes way.
pkill -f "stubs/portal/portal.py" 2>/dev/null || true
sleep 0.5
python3 "$stubs/portal/portal.py" --data "$state/portal" --cert "$state/server.pem" >"$state/portal.log" 2>&1 &
echo $! > "$state/portal.pid"
sleep 1

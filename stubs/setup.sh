#!/bin/bash
# Lays out the stand-ins a run of Library Loader needs on this machine (see README, "Stand-ins"):
#   - the shell32 stand-in (libshell32stub.so) beside the program, for the <dllmap> in its .config;
#   - Mono's registry: the Run key that Windows always has (UpdateXML opens it).
# Usage: stubs/setup.sh <folder of Library Loader.exe>
set -e
stubs="$(cd "$(dirname "$0")" && pwd)"
out="$1"
gcc -shared -fPIC -O2 -o "$out/libshell32stub.so" "$stubs/shell32/shell32stub.c"
csharp -e 'Microsoft.Win32.Registry.CurrentUser.CreateSubKey(@"Software\Microsoft\Windows\CurrentVersion\Run").Close();' >/dev/null

#!/bin/sh
# Builds the shell32/user32 stand-ins (libshell32.so, libuser32.so) into the folder given as
# the first argument, by default the repo's bin/ folder next to the assemblies.
set -e
here=$(cd "$(dirname "$0")" && pwd)
out=${1:-$here/../../bin}
mkdir -p "$out"
gcc -shared -fPIC -O2 -Wall -o "$out/libshell32.so" "$here/shell32.c" -ldl
gcc -shared -fPIC -O2 -Wall -o "$out/libuser32.so" "$here/user32.c" -ldl

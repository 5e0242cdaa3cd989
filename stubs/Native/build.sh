#!/bin/sh
# Builds libwinshim.so (stand-in for gdi32 EnumFontFamiliesEx and user32 SetForegroundWindow under Mono)
# into the directory given (default: this one). Needs gcc, libfontconfig1-dev and libx11-dev.
set -e
here=$(dirname "$0")
gcc -shared -fPIC -O2 -Wall -o "${1:-$here}/libwinshim.so" "$here/winshim.c" -lfontconfig -lX11

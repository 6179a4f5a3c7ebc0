#!/bin/bash
# Builds and starts the program. Its SYSTEM/ folder goes in the working directory given as the
# first argument (default: the current directory). Uses the display in DISPLAY, or Xvfb when
# there is none.
set -e
here=$(cd "$(dirname "$0")" && pwd)
"$here/stubs/printer/setup.sh"
mkdir -p "$here/stubs/ptyshim/bin"
gcc -shared -fPIC -o "$here/stubs/ptyshim/bin/libptyshim.so" "$here/stubs/ptyshim/ptyshim.c" -ldl
dotnet build "$here/src/PRSeries.vbproj" -v q -nologo >/dev/null
mkdir -p "${1:-.}" && cd "${1:-.}"
export MONO_IOMAP=all
run="env LD_PRELOAD=$here/stubs/ptyshim/bin/libptyshim.so mono $here/src/bin/Debug/net48/PRSeries.exe"
if [ -n "$DISPLAY" ]; then exec $run; else exec xvfb-run -a -s "-screen 0 1600x1000x24" $run; fi

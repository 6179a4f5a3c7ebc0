#!/bin/bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono and Xvfb.
set -e
cd "$(dirname "$0")"
stubs/printer/setup.sh
mkdir -p stubs/ptyshim/bin
gcc -shared -fPIC -o stubs/ptyshim/bin/libptyshim.so stubs/ptyshim/ptyshim.c -ldl
dotnet build tests/PRSeries.Tests.vbproj
shim=$PWD/stubs/ptyshim/bin/libptyshim.so
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
cd tests/bin/Debug/net48
MONO_IOMAP=all timeout 3000 xvfb-run -a -s "-screen 0 1600x1000x24" env LD_PRELOAD="$shim" \
    mono "$runner" PRSeries.Tests.dll -parallel none -noshadow -verbose 2>&1 | grep -v '^SendMessage' | tee ../../../../tests/last-run.log
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' ../../../../tests/last-run.log |
    awk '{print "tests: " $1-$2-$3 " passed, " $2+$3 " failed"}'
exit $rc

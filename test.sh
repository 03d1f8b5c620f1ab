#!/bin/sh
# Builds the tests, puts the shell32 and user32 stand-ins beside user1.Tests.exe and runs them under Xvfb.
set -e
cd "$(dirname "$0")"
out=tests/bin/Debug/net48
dotnet build tests/user1.Tests.vbproj
gcc -shared -fPIC -o "$out/libshell32.so" stubs/shell32.c -l:libgdiplus.so.0
gcc -shared -fPIC -o "$out/libuser32.so" stubs/user32.c -l:libgdiplus.so.0
MONO_IOMAP=all xvfb-run -a mono "$out/user1.Tests.exe"

#!/bin/sh
# Builds user1, puts the stand-ins of stubs/ beside user1.exe and starts it under Mono.
set -e
cd "$(dirname "$0")"
out=src/bin/Debug/net48
dotnet build src/user1.vbproj
gcc -shared -fPIC -o "$out/libshell32.so" stubs/shell32.c -l:libgdiplus.so.0
gcc -shared -fPIC -o "$out/libuser32.so" stubs/user32.c -l:libgdiplus.so.0
cp -r stubs/help stubs/dstpdo.exe "$out/"
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then
    exec mono "$out/user1.exe"
else
    exec xvfb-run -a mono "$out/user1.exe"
fi

#!/bin/bash
# Builds the program, its tests and the stand-ins in stubs/ (the Iocomp library, the unit, and the
# native FTD2XX.DLL, kernel32 and pty modem-line libraries, placed beside the program).
set -e
cd "$(dirname "$0")"
dotnet build tests/HostInterface.Tests/HostInterface.Tests.vbproj -nologo -v q
dotnet build stubs/TachUnit/TachUnit.vbproj -nologo -v q
for APP in src/bin/Debug/net48 tests/HostInterface.Tests/bin/Debug/net48; do
    gcc -shared -fPIC -O2 -o $APP/libkernel32.so stubs/native/kernel32.c -lpthread
    gcc -shared -fPIC -O2 -o $APP/libFTD2XX.DLL.so stubs/native/ftd2xx.c -L$APP -lkernel32 -Wl,-rpath,'$ORIGIN' -lpthread
    gcc -shared -fPIC -O2 -o $APP/libptyioctl.so stubs/native/ptyioctl.c -ldl
done

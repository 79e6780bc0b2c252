#!/usr/bin/env bash
# Builds the four parts and the stand-ins into bin/, then runs all tests under Xvfb, with openbox as
# the window manager that minimising needs, in the Japanese culture, whose date text the forms read back.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p bin tests/bin
cc -shared -fPIC -o bin/libwinapi.so stubs/WinApi/winapi.c
cp bin/libwinapi.so tests/bin/
dotnet build tests/Tests.vbproj -nologo -v q
dotnet build 001_Cls/example/ClsExample.vbproj -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
cd tests/bin
xvfb-run -a -s "-screen 0 1280x1024x24" sh -c 'openbox & exec env MONO_IOMAP=all LANG=ja_JP.UTF-8 mono "$0" Tests.dll -noshadow' "$runner"

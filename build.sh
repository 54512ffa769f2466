#!/bin/sh
# Installs what the build and the tests need from Debian's packages, then builds every part,
# the stand-ins in stubs/ included, and puts the stand-ins beside the program.
set -e
cd "$(dirname "$0")"
SUDO=""
[ "$(id -u)" = 0 ] || SUDO=sudo
need=""
for p in mono-devel xvfb xauth libgdiplus gcc cups printer-driver-cups-pdf; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  $SUDO apt-get update
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y $need
fi
for p in BraveNor/src/BraveNor.csproj VelteBex/src/VelteBex.csproj \
         PrjRMonitor/src/PrjRMonitor.vbproj stubs/*/*.??proj \
         VelteBex/example/*.csproj VelteBex/tests/*.csproj \
         BraveNor/tests/*.csproj PrjRMonitor/tests/*.vbproj; do
  dotnet build -nologo -v q "$p"
done
gcc -shared -fPIC -o stubs/winmm/libwinmm.so stubs/winmm/winmm.c
cp stubs/winmm/libwinmm.so PrjRMonitor/tests/bin/Debug/net48/
cp stubs/winmm/libwinmm.so stubs/LanrorexFireApiCtl/bin/Debug/net48/LanrorexFireApiCtl.dll \
   stubs/Excel/bin/Debug/net48/ExcelStandIn.dll PrjRMonitor/src/bin/Debug/net48/

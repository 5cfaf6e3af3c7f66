#!/usr/bin/env bash
# Builds every part (SHOPPERS.slnx) and lays out dist/ as ../shared/DESIGN.md gives it: each
# program in dist/<Name>/bin with the data files it reads at start (install/; a file dist/ holds
# already, such as a template the shop edited, stays), blank placeholder bitmaps for the images
# the code loads by name, and an empty c: folder where the code names c:\.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build SHOPPERS.slnx -nologo -v q -clp:ErrorsOnly
[ -d install ] && cp -rn install/. dist/

# The X11 stand-in for user32/gdi32 (stubs/win32), beside every CYDERIX.dll that picmarg runs from.
mkdir -p dist/stubs/native
gcc -shared -fPIC -O2 -o dist/stubs/native/libshoppers_win32.so stubs/win32/win32.c -lX11 -l:libgdiplus.so.0
for dll in dist/*/bin/CYDERIX.dll tests/*/bin/Debug/CYDERIX.dll examples/*/bin/CYDERIX.dll; do
  if [ -f "$dll" ]; then cp dist/stubs/native/libshoppers_win32.so "$(dirname "$dll")/"; fi
done

# A 1x1 white 24-bit BMP.
blank_bmp() {
  printf 'BM\x3a\0\0\0\0\0\0\0\x36\0\0\0\x28\0\0\0\x01\0\0\0\x01\0\0\0\x01\0\x18\0\0\0\0\0\x04\0\0\0\x13\x0b\0\0\x13\x0b\0\0\0\0\0\0\0\0\0\0\xff\xff\xff\0' > "$1"
}
bitmaps() {
  local bin=dist/$1/bin; shift
  [ -d "$bin" ] || return 0
  for name in "$@"; do [ -f "$bin/$name.bmp" ] || blank_bmp "$bin/$name.bmp"; done
}
bitmaps VELROREX menu backgrand m010 m011 m020 m021 m030 m031 m040 m041 m050 m051 m060 m061
bitmaps VELRERO_SHOPPERS_member_input top touroku backgrand b010 b011 b030 b031 b040 b041 b090 b091 b120 b121 b123
bitmaps VELRERO_SHOPPERS_search top kensaku backgrand b030 b031 b090 b091 m106 m206
bitmaps SHOPPERS_MAILOR b010 b011 b090 b091 b150 b151
[ -d examples/select_report/bin ] && blank_bmp examples/select_report/bin/top.bmp

# The menu starts the programs by file name, which Mono runs only when the file is executable.
chmod +x dist/*/bin/*.exe

for bin in meldeno SHOPPERS_DATBASE_CHACK SHOPPERS_BACKUP_RECOVERY SHOPPERS_MAILOR; do
  if [ -d "dist/$bin/bin" ]; then mkdir -p "dist/$bin/bin/c:"; fi
done
exit 0

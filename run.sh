#!/usr/bin/env bash
# Starts one program of dist/ (built by build.sh): bash run.sh <folder under dist/> [arguments].
# The services it needs are started first when they are not running (stubs/services.sh).
set -euo pipefail
cd "$(dirname "$0")"
name=$1; shift
[ -f stubs/services.sh ] && bash stubs/services.sh
exe=$name.exe
[ "$name" = VELRERO_SHOPPERS_Pointset ] && exe=VELRERO_SHOPPERS.exe
cd "dist/$name/bin"
export MONO_IOMAP=all LANG=ja_JP.UTF-8 PATH="$OLDPWD/stubs/bin:$PATH"
exec mono "$exe" "$@"

#!/usr/bin/env bash
# The one command that builds every part and runs all tests: the services the tests need are
# started when they are not running (stubs/services.sh), then every test project runs under Mono
# in Xvfb through xunit.console.exe.
set -uo pipefail
cd "$(dirname "$0")"
bash build.sh || exit 1
[ -f stubs/services.sh ] && { bash stubs/services.sh || exit 1; }
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
log=$(mktemp)
MONO_IOMAP=all LANG=ja_JP.UTF-8 PATH="$PWD/stubs/bin:$PATH" xvfb-run -a -s "-screen 0 1280x1024x24" \
  mono "$runner" tests/*.Tests/bin/Debug/*.Tests.dll -parallel none -noshadow 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
grep -o 'Total: *[0-9]*, Errors: *[0-9]*, Failed: *[0-9]*, Skipped: *[0-9]*' "$log" |
  awk -F'[:,] *' '{ t += $2; e += $4; f += $6; s += $8 } END { print t - e - f - s " passed, " e + f " failed, " s " skipped" }'
rm -f "$log"
exit "$rc"

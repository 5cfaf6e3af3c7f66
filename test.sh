#!/usr/bin/env bash
# The one command that builds every part and runs all tests, under Mono in Xvfb through
# xunit.console.exe. The tests run in namespaces of their own (unshare): there stubs/services.sh
# starts the SQL Server stand-in on 127.0.0.1:1433 serving a database made for this run from
# db/velrero.sql, and the SMTP sink on port 25, with their logs in a temporary folder; HOME (for
# Mono's registry and dialog settings) and TMPDIR are empty folders of the run. The shop's
# database and services, dist/ and ~/.mono stay as they were; the run's database and folders are
# removed at the end, passed or failed.
set -uo pipefail
cd "$(dirname "$0")"
bash build.sh || exit 1
bash stubs/services.sh --postgres || exit 1
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
run=$(mktemp -d)
mkdir "$run/home"
export PG_CONNECTION="Host=/var/run/postgresql;Database=velrero_test_$$;Username=$(id -un);Pooling=false"
trap 'dropdb -h /var/run/postgresql --if-exists --force velrero_test_$$; rm -rf "$run"' EXIT
# bash stays process 1 of the namespace (Xvfb tells xvfb-run it is ready only when its parent is
# not process 1); when it ends, the services started there end with it.
unshare --net --pid --fork --kill-child --mount-proc bash -c '
  ip link set lo up
  LOGS=$1/logs bash stubs/services.sh > /dev/null || exit 1
  HOME=$1/home TMPDIR=$1 MONO_IOMAP=all LANG=ja_JP.UTF-8 PATH="$PWD/stubs/bin:$PATH" xvfb-run -a -s "-screen 0 1280x1024x24" \
    mono "$2" tests/*.Tests/bin/Debug/*.Tests.dll -parallel none -noshadow
  exit $?' - "$run" "$runner" 2>&1 | tee "$run/log"
rc=${PIPESTATUS[0]}
grep -o 'Total: *[0-9]*, Errors: *[0-9]*, Failed: *[0-9]*, Skipped: *[0-9]*' "$run/log" |
  awk -F'[:,] *' '{ t += $2; e += $4; f += $6; s += $8 } END { print t - e - f - s " passed, " e + f " failed, " s " skipped" }'
exit "$rc"

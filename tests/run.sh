#!/usr/bin/env bash
# Builds the program, the two stand-ins and the tests, recreates the demo database and runs every
# test under Xvfb with Mono, in one fixed culture.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests -nologo -v q || exit 1
bash stubs/Optima/baza.sh --nowa || exit 1
runner="$(dotnet nuget locals global-packages --list | sed 's/^[^:]*: *//')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
out=$(mktemp)
LANG=C.UTF-8 LC_ALL=C.UTF-8 MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow | tee "$out"
status=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$out" |
  while read -r t e f s; do echo "xunit: $((t - e - f - s)) passed, $((e + f)) failed, $s skipped"; done
rm -f "$out"
exit "$status"

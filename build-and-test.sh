#!/usr/bin/env bash
# Builds the four parts, the stand-ins and the tests, then runs every test assembly under Mono.
set -o pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
dotnet build AutomationSuite.slnx -nologo -v quiet || exit 1
# The tests' settings files and the memory of Mono's file dialogs (~/.mono, ~/.recently-used,
# which wants ~/Desktop) go to a home of this run's own, not the user's, removed at the end.
run="$(mktemp -d)"
trap 'rm -rf "$run"' EXIT
mkdir -p "$run/Desktop"
export XDG_DATA_HOME="$run" XDG_CONFIG_HOME="$run"
passed=0; failed=0; status=0
for dll in tests/bin/Debug/net48/Tests.dll; do
  out=$(cd "$(dirname "$dll")" && HOME="$run" timeout 1800 xvfb-run -a mono "$runner" "$(basename "$dll")" -noshadow 2>&1)
  rc=$?
  echo "$out"
  line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -1)
  total=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  failures=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  if [ -z "$line" ]; then status=1; continue; fi
  passed=$((passed + total - failures - skipped))
  failed=$((failed + failures + errors))
  [ $rc -ne 0 ] && status=1
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] || status=1
exit $status

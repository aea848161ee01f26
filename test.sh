#!/usr/bin/env bash
# Builds every part and runs all the tests under Mono. Run it under Xvfb:  xvfb-run -a bash test.sh
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
status=0
passed=0
failed=0
for proj in tests/*/*.Tests.vbproj; do
  dotnet build "$proj" -c Release -nologo -v q || { echo "build failed: $proj"; exit 1; }
done
isolated() {
  if unshare --net true 2>/dev/null; then
    unshare --net sh -c 'ip link set lo up && exec "$@"' sh "$@"
  else
    "$@"
  fi
}
for proj in tests/*/*.Tests.vbproj; do
  name=$(basename "$proj" .vbproj)
  dll="$(dirname "$proj")/bin/Release/net48/$name.dll"
  out=$(mktemp)
  # The tests run in a network namespace of their own with loopback alone, so that this machine's
  # host name resolves to 127.0.0.1 and no test traffic reaches another interface's address.
  isolated mono "$runner" "$dll" -parallel none -noshadow 2>&1 | tee "$out"
  [ "${PIPESTATUS[0]}" -eq 0 ] || status=1
  line=$(grep -E "^ *$name +Total: " "$out" | tail -1)
  t=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); f=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
  e=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line"); s=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
  if [ -z "$line" ]; then status=1; failed=$((failed + 1)); else
    passed=$((passed + t - f - s)); failed=$((failed + f + e)); fi
  rm -f "$out"
done
echo "$passed passed, $failed failed"
exit $status

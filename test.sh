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
# The tests run in a network namespace of their own with loopback alone, so that this machine's
# host name resolves to 127.0.0.1 and no test traffic reaches another interface's address.
isolated() {
  if unshare --net true 2>/dev/null; then
    unshare --net sh -c 'ip link set lo up && exec "$@"' sh "$@"
  else
    "$@"
  fi
}
# Each test class runs in a process of its own (the programs' windows and shared state live for a
# whole process), bounded in time. Mono's X11 driver can hang, crash or corrupt a process that
# drives windows from several threads (seen here, with GLib's "corrupted double-linked list"): such
# a run, one with no summary or with a failure, is tried again, up to three runs; the last counts.
# A crashed run can leave a process behind (Mono forks one to report the crash) that never ends:
# the run writes to a file, not a pipe, and what is left of its process group is ended after it.
for proj in tests/*/*.Tests.vbproj; do
  dir=$(dirname "$proj")
  name=$(basename "$proj" .vbproj)
  ns=$(sed -n 's:.*<RootNamespace>\(.*\)</RootNamespace>.*:\1:p' "$proj")
  dll="$dir/bin/Release/net48/$name.dll"
  classes=$(awk '/^(Public|Friend) Class /{c=$3} /<Fact/{if(c!="")print c}' "$dir"/*.vb | sort -u)
  for class in $classes; do
    for try in 1 2 3; do
      out=$(mktemp)
      timeout -k 10 300 bash -c "$(declare -f isolated); isolated mono '$runner' '$dll' -class '$ns.$class' -parallel none -noshadow" >"$out" 2>&1 &
      tpid=$!
      wait $tpid; rc=$?
      kill -KILL -- -$tpid 2>/dev/null
      cat "$out"
      line=$(grep -E "^ *$name +Total: " "$out" | tail -1)
      rm -f "$out"
      [ -n "$line" ] && { [ "$rc" -eq 0 ] || [ $try -eq 3 ]; } && break
      echo "$ns.$class: $([ -n "$line" ] && echo 'a failure' || echo 'no summary') (exit $rc)$([ $try -lt 3 ] && echo ', trying again')"
    done
    if [ -z "$line" ]; then status=1; failed=$((failed + 1)); continue; fi
    [ "$rc" -eq 0 ] || status=1
    t=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); f=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line")
    e=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line"); s=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
    passed=$((passed + t - f - s)); failed=$((failed + f + e))
  done
done
echo "$passed passed, $failed failed"
exit $status

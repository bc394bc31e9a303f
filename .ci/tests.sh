#!/usr/bin/env bash
# Runs the test suite one test class at a time, each in a test host of its own (the tests start
# FileSieve4.exe itself, once per host). Mono's libgdiplus/fontconfig can crash a host that has run
# many forms; a class whose host aborted (no result) or could not open the X display is run once more;
# a failed test is not.
set -uo pipefail
project=tests/FileSieve.Tests
classes=$(dotnet test "$project" --no-build --list-tests 2>/dev/null | sed -n 's/^    FileSieve\.Tests\.//p' | sed 's/(.*//; s/\.[^.]*$//' | sort -u)
passed=0; failed=0; broken=0
log=$(mktemp); trap 'rm -f "$log"' EXIT
for class in $classes; do
  for try in 1 2; do
    # timeout leads a process group of its own, which dotnet test and its Mono test host join; what is left of
    # that group (a host left after a timeout still holds the program's settings lock) is ended by its id.
    timeout 240 dotnet test "$project" --no-build --filter "FullyQualifiedName~FileSieve.Tests.$class." </dev/null >"$log" 2>&1 &
    pid=$!; wait $pid; kill -- -$pid 2>/dev/null && sleep 1
    out=$(<"$log")
    line=$(grep -E '^(Passed|Failed)!' <<<"$out" | tail -1)
    [ -n "$line" ] && ! grep -qE "Could not open display|type initializer for 'System.Windows.Forms.XplatUI'" <<<"$out" && break
    echo "tests: $class: test host aborted or could not reach the X display (try $try)"
  done
  if [ -z "$line" ]; then
    echo "$out" | tail -30; broken=$((broken + 1)); echo "tests: $class: no result"; continue
  fi
  p=$(sed -E 's/.*Passed: *([0-9]+).*/\1/' <<<"$line"); f=$(sed -E 's/.*Failed: *([0-9]+),.*/\1/' <<<"$line")
  passed=$((passed + p)); failed=$((failed + f))
  [ "$f" -gt 0 ] && grep -E '^\s+Failed |Error Message' -A3 <<<"$out"
  echo "tests: $class: $p passed, $f failed"
done
echo "$passed passed, $((failed + broken)) failed"
[ $failed -eq 0 ] && [ $broken -eq 0 ]

#!/usr/bin/env bash
# Builds every project of the solution, then runs the xunit tests under Mono (forms need a display).
set -u
cd "$(dirname "$0")"
dotnet build Pro64ANet.sln -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0; failed=0; status=0
for dll in tests/*/bin/Debug/*Tests.dll; do
  [ -f "$dll" ] || continue
  xml="$(dirname "$dll")/result.xml"
  # libgdiplus can abort the runtime while it frees fonts; a run that ends without a result is run once more.
  for try in 1 2; do
    rm -f "$xml"
    MONO_DEBUG=no-gdb-backtrace timeout 900 xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none -xml "$xml"
    rc=$?
    [ -f "$xml" ] && break
  done
  [ "$rc" -eq 0 ] || status=1
  [ -f "$xml" ] || { status=1; failed=$((failed + 1)); continue; }
  p=$(grep -o '<assembly [^>]*' "$xml" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
  f=$(grep -o '<assembly [^>]*' "$xml" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0}))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$status" -eq 0 ]

#!/usr/bin/env bash
# Builds every part of the program that compiles and runs all tests under Mono.
# Ends with a line "N passed, N failed" and exits non-zero when a test fails or a build breaks.
set -u
cd "$(dirname "$0")"
dotnet build OFW3.sln -c Release -nologo -v q || { echo "0 passed, 1 failed"; exit 1; }
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
passed=0; failed=0; status=0
for dll in tests/*/bin/Release/net48/*.Tests.dll; do
  xml=$(mktemp)
  mono "$runner" "$dll" -noshadow -xml "$xml" || status=1
  t=$(grep -o '<assembly [^>]*' "$xml" | head -1)
  p=$(echo "$t" | sed -E 's/.* passed="([0-9]+)".*/\1/'); f=$(echo "$t" | sed -E 's/.* failed="([0-9]+)".*/\1/')
  e=$(echo "$t" | sed -E 's/.* errors="([0-9]+)".*/\1/')
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0} + ${e:-0}))
  [ -n "$t" ] || { failed=$((failed + 1)); status=1; }
  rm -f "$xml"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$status" -eq 0 ]

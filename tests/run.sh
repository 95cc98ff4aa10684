#!/usr/bin/env bash
# Builds the whole solution, then runs every test assembly under Mono with the xunit console
# runner (under xvfb-run, since the forms need a display). Ends with "N passed, N failed".
set -u
cd "$(dirname "$0")/.."
dotnet build FrameAnalysis.sln -nologo -v quiet -clp:ErrorsOnly || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all
results=tests/results
rm -rf "$results" && mkdir -p "$results"
status=0
for dll in tests/VbTests/bin/Debug/VbTests.dll tests/CsTests/bin/Debug/CsTests.dll; do
  name=$(basename "$dll" .dll)
  xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none -xml "$results/$name.xml" || status=1
done
passed=0; failed=0
for xml in "$results"/*.xml; do
  p=$(grep -o '<assembly [^>]*' "$xml" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
  f=$(grep -o '<assembly [^>]*' "$xml" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0}))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$status" -eq 0 ]

#!/usr/bin/env bash
# Builds every project (Phoenix.sln) and runs all the tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Phoenix.sln -c Release -nologo -v q
runner="$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)"
passed=0; failed=0; status=0
for dll in 001_AudioSoundEditor/tests/bin/Release/net48/AudioSoundEditor.Tests.dll \
           002_Phoenix/tests/bin/Release/net48/Phoenix.Tests.dll; do
  [ -f "$dll" ] || continue
  xml="$(mktemp)"
  XDG_CONFIG_HOME="$(mktemp -d)" xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none -xml "$xml" || status=1
  p=$(grep -o 'passed="[0-9]*"' "$xml" | head -1 | tr -dc 0-9); f=$(grep -o 'failed="[0-9]*"' "$xml" | head -1 | tr -dc 0-9)
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0})); rm -f "$xml"
done
echo "tests: $passed passed, $failed failed"
exit $status

#!/usr/bin/env bash
# Builds every project (Phoenix.sln) and runs all the tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Phoenix.sln -c Release -nologo -v q
runner="$(dirname "$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)")"
passed=0; failed=0
for dll in 001_AudioSoundEditor/tests/bin/Release/net48/AudioSoundEditor.Tests.dll \
           002_Phoenix/tests/bin/Release/net48/Phoenix.Tests.dll; do
  [ -f "$dll" ] || continue
  # The runner runs beside the tests and in their process's own domain, so the program finds its
  # shipped files where it does when started, and no domain is unloaded under live windows.
  bin="$(dirname "$dll")"; cp "$runner"/* "$bin"/
  xml="$(mktemp)"
  # Mono's drawing library now and then crashes a run that makes many windows: a run that ends
  # without results is run once more.
  for try in 1 2; do
    rm -f "$xml"
    XDG_CONFIG_HOME="$(mktemp -d)" xvfb-run -a timeout -k 10 900 mono "$bin/xunit.console.exe" "$dll" -noshadow -noappdomain -parallel none -xml "$xml" || true
    [ -s "$xml" ] && break
  done
  [ -s "$xml" ] || { echo "$dll: the run ended without results"; exit 1; }
  count() { grep -o "$1=\"[0-9]*\"" "$xml" | head -1 | tr -dc 0-9; }
  passed=$((passed + $(count passed))); failed=$((failed + $(count failed) + $(count errors))); rm -f "$xml"
done
echo "tests: $passed passed, $failed failed"
[ "$failed" -eq 0 ]

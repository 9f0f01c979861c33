#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Haushaltsbuch70.Tests/Haushaltsbuch70.Tests.vbproj -v q -nologo || exit 1
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
out=$(mktemp -d)
# The stand-in for the rates feed, on a copy of its data file that a test may change.
cp stubs/eurofxref-rates.txt "$out/rates.txt"
EUROFXREF_RATES="$out/rates.txt" python3 stubs/eurofxref-feed.py 8089 & feed=$!
trap 'kill $feed' EXIT
MONO_IOMAP=all LANG=en_US.UTF-8 PATH="$PWD/stubs:$PATH" XDG_OPEN_LOG="$out/xdg-open.log" \
  EUROFXREF_RATES="$out/rates.txt" http_proxy=http://127.0.0.1:8089 \
  xvfb-run -a -s "-screen 0 1280x1024x24" \
  mono "$runner" tests/Haushaltsbuch70.Tests/bin/Debug/net48/Haushaltsbuch70.Tests.dll -parallel none -noshadow -noappdomain -xml "$out/results.xml"
# Mono may crash in finalizers of forms left for the garbage collector after the runner has
# written its results, so the results file decides.
total=$(grep -o 'total="[0-9]*"' "$out/results.xml" | head -1 | tr -dc 0-9)
failed=$(grep -o 'failed="[0-9]*"' "$out/results.xml" | head -1 | tr -dc 0-9)
errors=$(grep -o 'errors="[0-9]*"' "$out/results.xml" | head -1 | tr -dc 0-9)
echo "$(( ${total:-0} - ${failed:-0} )) passed, $(( ${failed:-0} + ${errors:-0} )) failed"
[ -f "$out/results.xml" ] && [ "${total:-0}" -gt 0 ] && [ "${failed:-0}" -eq 0 ] && [ "${errors:-0}" -eq 0 ]

#!/bin/bash
# Builds the program and its tests, then runs every test under Mono inside Xvfb, with HOME in a
# fresh temporary folder. Ends with the line "N passed, N failed, N skipped"; exits non-zero on a failure.
cd "$(dirname "$0")/.." || exit 1
project=tests/TODO.Tests/TODO.Tests.vbproj
build=$(dotnet build "$project" -nologo -v q) || { echo "$build"; exit 1; }
runner="$(dotnet msbuild "$project" -nologo -getProperty:NuGetPackageRoot)/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
log=$(mktemp)
HOME=$(mktemp -d) FONTCONFIG_FILE="$PWD/src/fonts.conf" xvfb-run -a -s "-screen 0 1024x768x24" \
    mono "$runner" tests/TODO.Tests/bin/Debug/net48/TODO.Tests.dll -parallel none -noshadow "$@" | tee "$log"
status=${PIPESTATUS[0]}
count() { grep -o "$1: [0-9]*" "$log" | tail -1 | grep -o '[0-9]*' || echo 0; }
total=$(count Total) failed=$(( $(count Failed) + $(count Errors) )) skipped=$(count Skipped)
echo "$(( total - failed - skipped )) passed, $failed failed, $skipped skipped"
[ "$status" -eq 0 ] && [ "$total" -gt 0 ]

#!/usr/bin/env bash
# Builds the program, its stand-ins and the tests, then runs the tests under Mono with a temporary
# HOME (Mono keeps the preferences in a registry under it), on the display given, or under Xvfb. The
# tests run in the runner's own application domain: unloading a second one could stop Mono's timer
# thread mid-sort and hang the run.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/MyEbookLibrary.Tests.vbproj -c Release -nologo -v q
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
home=$(mktemp -d)
trap 'rm -rf "$home"' EXIT
command=(env HOME="$home" MONO_IOMAP=all timeout 1200 mono "$runner" tests/bin/Release/net48/MyEbookLibrary.Tests.dll -parallel none -noshadow -noappdomain)
if [ -n "${DISPLAY:-}" ]; then "${command[@]}"; else xvfb-run -a -s "-screen 0 1280x1024x24" "${command[@]}"; fi

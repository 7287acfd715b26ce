#!/bin/bash
# Builds the program and its tests, runs the tests under Mono on a virtual display with a home
# folder of their own, and ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/JalteVo.Tests/JalteVo.Tests.vbproj -nologo -v q || exit 1
out=tests/JalteVo.Tests/bin/Debug/net48
cp -r ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/. "$out"
export HOME=$(mktemp -d) MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$out/xunit.console.exe" "$out/JalteVo.Tests.dll" -noshadow -parallel none "$@" | tee "$HOME/log"
awk '/Total:/ {gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t += $(i+1); if ($i == "Failed:") f += $(i+1); if ($i == "Errors:") f += $(i+1) } }
     END { printf "%d passed, %d failed\n", t - f, f; exit (f > 0 || t == 0) }' "$HOME/log"

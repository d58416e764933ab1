#!/usr/bin/env bash
# Builds every project of the solution, then runs all tests under Mono (in Xvfb where there is no display).
set -e
cd "$(dirname "$0")"
dotnet build EFMEditor.slnx -c Release -nologo -v q
export MONO_IOMAP=all
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
if [ -n "${DISPLAY:-}" ]; then x=(); else x=(xvfb-run -a -s "-screen 0 1280x1024x24"); fi
"${x[@]}" mono "$runner" tests/bin/Release/net48/EFMEditorTests.dll -parallel none

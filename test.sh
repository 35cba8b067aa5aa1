#!/usr/bin/env bash
# Builds every part, its example and its tests, then runs each test suite under Mono.
# Without a display it starts itself again under Xvfb, which the Windows Forms tests need.
set -e
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a bash "$0" "$@"
fi
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
projects="003_WritingNumber/example/Example.csproj
003_WritingNumber/tests/WritingNumber.Tests.csproj
001_Mathematician/tests/Mathematician.Tests.csproj
002_Complex/tests/Complex.Tests.vbproj"
suites="003_WritingNumber/tests/bin/Debug/net48/WritingNumber.Tests.dll
001_Mathematician/tests/bin/Debug/net48/Mathematician.Tests.dll
002_Complex/tests/bin/Debug/net48/Complex.Tests.dll"
for p in $projects; do
    dotnet build "$p" -nologo -v quiet
done
status=0
for s in $suites; do
    mono "$runner" "$s" -parallel none || status=1
done
exit $status

#!/usr/bin/env bash
# Builds every project, then runs every test project under Mono, the windows under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
for project in $(git ls-files '*.csproj' '*.vbproj'); do
  dotnet build -nologo -v quiet "$project"
done
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
server=100
for tests in 001_APMgr/tests/bin/Debug/net48/APMgr.Tests.dll \
             002_WebBrowser1/tests/App.Tests/bin/Debug/net48/App.Tests.dll; do
  xvfb-run -n $((server++)) -s "-screen 0 1024x768x24" mono "$runner" "$tests" -noshadow
done

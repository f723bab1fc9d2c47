#!/usr/bin/env bash
# Builds every project, then runs every test project under Mono, the windows under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# Form1's stand-ins: the browser engine (stubs/mono-webkit) and the geocoder, through the proxy.
export MONO_BROWSER_ENGINE=webkit MONO_PATH="$PWD/stubs/mono-webkit/bin/Debug/net48"
python3 stubs/geocoder/geocoder.py 18765 2>/dev/null &
geocoder=$!
trap 'kill $geocoder' EXIT
for project in $(git ls-files '*.csproj' '*.vbproj'); do
  dotnet build -nologo -v quiet "$project"
done
# After the build: the restore must not go through the geocoder's proxy.
export http_proxy=http://127.0.0.1:18765
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
server=100
for tests in 001_APMgr/tests/bin/Debug/net48/APMgr.Tests.dll \
             002_WebBrowser1/tests/App.Tests/bin/Debug/net48/App.Tests.dll; do
  xvfb-run -n $((server++)) -s "-screen 0 1024x768x24" mono "$runner" "$tests" -noshadow
done
# Form1's tests run from their own executable: its command line must hold nothing else.
(cd 002_WebBrowser1/tests/WebBrowser_1.Tests/bin/Debug/net48 &&
  xvfb-run -n $((server++)) -s "-screen 0 1024x768x24" mono WebBrowser_1.Tests.exe)

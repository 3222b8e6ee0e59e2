#!/usr/bin/env bash
# The test command: builds everything, starts the stand-in server, runs the xunit tests under
# Mono (under Xvfb where there is no display) and stops the server.
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/InteliSIMToken.Tests.vbproj -nologo -v q
dotnet build stubs/Server/Server.vbproj -nologo -v q
out=tests/bin/Debug/net48
source stubs/standin.sh "$out/InteliSIMToken.Tests.dll.config"
trap 'kill "$STANDIN_PID"' EXIT
# Mono reads a second AppDomain's config from the wrong file, so the runner runs the tests in its
# own domain, beside them, with their config as its own.
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
cp "$packages"/xunit.runner.console/2.9.3/tools/net48/*.* "$out/"
cp "$out/InteliSIMToken.Tests.dll.config" "$out/xunit.console.exe.config"
xvfb=(); [ -n "${DISPLAY:-}" ] || xvfb=(xvfb-run -a -s "-screen 0 1280x800x24")
status=0
"${xvfb[@]}" mono "$out/xunit.console.exe" "$out/InteliSIMToken.Tests.dll" -noshadow -parallel none -appdomains denied -xml "$out/results.xml" || status=$?
grep -o 'passed="[0-9]*" failed="[0-9]*"' "$out/results.xml" | head -1 | sed 's/passed="\([0-9]*\)" failed="\([0-9]*\)"/\1 passed, \2 failed/'
exit $status

#!/usr/bin/env bash
# Builds the whole suite, then runs all tests under Mono and Xvfb, with the licence server
# stand-in on this machine (the port that the App.config files name).
set -euo pipefail
cd "$(dirname "$0")"
./build.sh
export MONO_CONFIG="$PWD/bin/mono.config" MONO_IOMAP=all
python3 stubs/licence_server.py 8731 &
server=$!
trap 'kill $server' EXIT
# The xunit console runner runs beside the tests, with their App.config as its own.
cp "$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"/xunit.runner.console/2.9.3/tools/net472/* bin/SuiteTests/
cp bin/SuiteTests/SuiteTests.dll.config bin/SuiteTests/xunit.console.exe.config
status=0
xvfb-run -a mono bin/SuiteTests/xunit.console.exe bin/SuiteTests/SuiteTests.dll bin/UninstallTests/UninstallTests.dll \
  -parallel none -appdomains denied -noshadow -xml bin/results.xml || status=$?
# The closing line: N passed, N failed.
python3 - <<'PY'
import xml.etree.ElementTree as ET
r = ET.parse("bin/results.xml").getroot().findall("assembly")
print("%d passed, %d failed, %d skipped" % tuple(sum(int(a.get(k)) for a in r) for k in ("passed", "failed", "skipped")))
PY
exit $status

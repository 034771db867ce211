#!/usr/bin/env bash
# Builds quadano and its tests, then runs the tests under Mono and Xvfb (in-process forms).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/quadano.Tests.vbproj -nologo -v q -clp:ErrorsOnly
out=tests/bin/Debug/net48
export MONO_IOMAP=all
# the wand tests talk to the simulator through a pty, which Mono's SerialPort opens with this shim
export LD_PRELOAD="$(bash stubs/wand/start.sh build)"
status=0
xvfb-run -a mono "$out/xunit.console.exe" "$out/quadano.Tests.dll" -appdomains denied -noshadow -parallel none -xml "$out/results.xml" "$@" || status=$?
python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed, {int(a.get('skipped'))} skipped")
PY
exit $status

#!/usr/bin/env bash
# Builds both parts, the stand-ins and the tests, then runs every test under Xvfb (a CUPS server
# with the cups-pdf printer must be running for the print tests; see README). Ends with the line
# "N passed, N failed" and fails when a test fails or none ran.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build ZipTrack.slnx -nologo -v q || exit 1
export MONO_IOMAP=all
results=build/tests/results.xml
rm -f "$results"
(cd build/tests/bin && xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe ZipTrack.Tests.dll -xml ../results.xml)
python3 - "$results" <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(sys.argv[1]).getroot().find('assembly')
    total, failed = int(a.get('total')), int(a.get('failed')) + int(a.get('errors'))
except Exception as e:
    print('no test results:', e); total, failed = 0, 1
print(f"{total - failed - int(a.get('skipped', 0)) if total else 0} passed, {failed} failed")
sys.exit(1 if failed or not total else 0)
PY

#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono in a 1024x768 X screen with a
# window manager (the program starts maximised). Prints the plain 'N passed, N failed' line.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -v q -nologo ../src/MathExercises.vbproj
dotnet build -v q -nologo MathExercises.Tests.vbproj
runner=$(ls -d ~/.nuget/packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe)
rm -f bin/TestResult.xml
export MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1024x768x24" sh -c \
  "openbox >/dev/null 2>&1 & sleep 1; mono '$runner' bin/Debug/net48/MathExercises.Tests.exe --noheader --result=bin/TestResult.xml $*" || true
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
r = ET.parse('bin/TestResult.xml').getroot()
p, f = int(r.get('passed')), int(r.get('failed'))
print('%d passed, %d failed' % (p, f))
sys.exit(0 if f == 0 and p > 0 else 1)
PY

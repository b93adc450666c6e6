#!/usr/bin/env bash
# Installs what is missing (Debian's mono-complete, xvfb with xauth, gcc), builds everything and runs all
# tests under Mono and Xvfb. Ends with a line "N passed, N failed"; fails when a test fails.
set -eu
cd "$(dirname "$0")"
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v Xvfb >/dev/null || need="$need xvfb"
command -v gcc >/dev/null || need="$need gcc"
command -v xauth >/dev/null || need="$need xauth"
if [ -n "$need" ]; then
  apt-get update -q && DEBIAN_FRONTEND=noninteractive apt-get install -y -q $need
fi
dotnet build WinSpectrumIII.slnx -c Release -nologo -v q -clp:ErrorsOnly
out=tests/WinSpectrumIII.Tests/bin/Release/net48
for d in 001_WinSpectrumIII/src/bin/Release/net48 "$out"; do
  gcc -shared -fPIC -O2 -o "$d/libkernel32stub.so" stubs/kernel32.c
done
cd "$out"
rm -f results.xml
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
# Under a new X server of its own (xvfb-run -a takes a free display).
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" \
  WinSpectrumIII.Tests.dll -parallel none -noappdomain -xml results.xml || true
python3 - <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse('results.xml').getroot().find('assembly')
passed, failed = int(a.get('passed')), int(a.get('failed')) + int(a.get('errors', 0))
print(f'{passed} passed, {failed} failed')
sys.exit(1 if failed or passed == 0 else 0)
PY

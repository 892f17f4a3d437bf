#!/bin/bash
# Builds both programs' tests and runs them under Xvfb; the last line is "N passed, N failed".
set -o pipefail
cd "$(dirname "$0")"
mkdir -p out
dotnet build Tests.vbproj -c Debug -o out >out/build.log 2>&1 || { tail -30 out/build.log; echo "0 passed, 1 failed"; exit 1; }
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/nunit.consolerunner/3.22.0/tools/nunit3-console.exe)
export MONO_IOMAP=all SFSOUND_LOG="$PWD/out/sound.log" HOME="$PWD/out/home"
# Test data of an earlier run goes (catalogs, pictures, settings); the trial stores stay:
# info.rtf beside the programs and the registry under ~/.mono
mkdir -p "$HOME"
find "$HOME" -mindepth 1 -maxdepth 1 ! -name .mono -exec rm -rf {} +
cd out
rm -f ./*.ini ./*.farben console.log
# A hanging test ends after 2 minutes, the whole run after 25
timeout -k 30 1500 xvfb-run -a -s "-screen 0 1280x800x24" mono "$runner" Tests.dll --inprocess --noresult --timeout=120000 >console.log 2>&1
rc=$?
grep -E "^(Test Count|  Failed|[0-9]+\))|Failed :|Error :" console.log | head -40
summary=$(grep -m1 "Test Count:" console.log)
passed=$(sed -n 's/.*Passed: \([0-9]*\).*/\1/p' <<<"$summary")
failed=$(sed -n 's/.*Failed: \([0-9]*\).*/\1/p' <<<"$summary")
[ -n "$passed" ] || { tail -30 console.log; passed=0; failed=1; }
echo "$passed passed, $failed failed"
[ "$rc" = 0 ] && [ "$failed" = 0 ]

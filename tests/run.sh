#!/usr/bin/env bash
# Builds the suite and runs every test under Mono and Xvfb; ends with "N passed, N failed" and
# exits non-zero when a test fails.
cd "$(dirname "$0")/.." || exit 1
dotnet build Suite.sln -nologo -v q || exit 1
cd bin || exit 1
export MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1024x768x24" mono xunit.console.exe Tests.dll -noappdomain -parallel none -nologo | tee ../tests.out
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' ../tests.out | tail -1 |
  { read -r total errors failed skipped; echo "Tests: $((total - errors - failed - skipped)) passed, $((errors + failed)) failed"; }
exit $rc

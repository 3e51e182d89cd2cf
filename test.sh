#!/usr/bin/env bash
# Builds everything in Suite.slnx, then runs both programs' tests under Mono on a virtual display.
# Tests run from bin/, where the programs and the stand-ins are, one test assembly at a time.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Suite.slnx -nologo -v q
cd bin
# Mono's HKEY_LOCAL_MACHINE in a store of the tests' own, empty at each run as on a new machine.
rm -rf registry
export MONO_REGISTRY_PATH="$PWD/registry"
status=0
MONO_IOMAP=all PATH="$PWD:$PATH" xvfb-run -a -s "-screen 0 1280x1024x24" \
  mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" \
  ${TESTS:-SmartUninstaller.Tests.dll Shutdown.Tests.dll} --agents=1 || status=$?
sed -n 's/^<test-run .* passed="\([0-9]*\)" failed="\([0-9]*\)".*/\1 passed, \2 failed/p' TestResult.xml
exit $status

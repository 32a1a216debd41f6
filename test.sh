#!/usr/bin/env bash
# Builds src/, stubs/ and tests/, then runs the NUnit tests under Mono in a virtual X display.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build QuasaVia.slnx -nologo -v q || exit 1
packages="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')"
export MONO_IOMAP=all
# A fresh home for each run: the add-in keeps its settings in the registry, which Mono stores under $HOME.
testhome="$(mktemp -d)"
HOME="$testhome" xvfb-run -a -s "-screen 0 1280x800x24" mono "$packages/nunit.consolerunner/3.16.3/tools/nunit3-console.exe" \
  tests/bin/Debug/net48/QuasaVia.Tests.dll --noresult --inprocess "$@" | tee "$testhome/tests.log"
status=${PIPESTATUS[0]}
grep -o "Passed: [0-9]*, Failed: [0-9]*" "$testhome/tests.log" | tail -1 | sed -E 's/Passed: ([0-9]+), Failed: ([0-9]+)/\1 passed, \2 failed/'
exit $status

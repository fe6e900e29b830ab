#!/usr/bin/env bash
# Builds everything (stubs, library, program, tests) and runs the tests under Mono.
set -eo pipefail
cd "$(dirname "$0")"
tests/db/setup.sh
dotnet build Selvirix.slnx -nologo -v q -clp:ErrorsOnly
RUNNER="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all
# A native crash ends the run at once; Mono's crash dumper can hang in it otherwise.
export MONO_DEBUG=no-gdb-backtrace
timeout 1800 xvfb-run -a mono "$RUNNER" tests/bin/Debug/net48/Tests.dll -noshadow -parallel none "$@"

#!/usr/bin/env bash
# On a clean checkout: installs what is missing, builds, and runs the tests under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
./build.sh
. stubs/env.sh
export STANDIN_LOG=/tmp/sqt-standins.log PATH="$PWD/src/bin/Debug/net48/host/opener:$PATH"
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
xvfb-run -a -s "-screen 0 1024x768x24" mono "$runner" tests/bin/Debug/net48/SystemQueryTool.Tests.dll -parallel none -noshadow

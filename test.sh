#!/usr/bin/env bash
# Builds every part and the test project, then runs the tests under Mono (inside Xvfb: Windows Forms needs a display).
set -eo pipefail
cd "$(dirname "$0")"
dotnet build HCC.slnx -nologo -v q -clp:ErrorsOnly
export MONO_IOMAP=all
packages=$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# settings and the working folder go to a temporary home, out of the user's
tmp=$(mktemp -d); export HOME="$tmp" XDG_DATA_HOME="$tmp/share" XDG_CONFIG_HOME="$tmp/config"
xvfb-run -a mono "$runner" tests/bin/HCC.Tests.dll -noshadow -parallel none "$@"

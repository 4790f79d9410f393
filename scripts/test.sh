#!/usr/bin/env bash
# Builds everything and runs all tests: the xunit console runner under Mono, through the
# launcher (stubs/launcher), on a virtual X display. The database hosts are set up first.
set -euo pipefail
cd "$(dirname "$0")/.."
scripts/setup-hosts.sh
dotnet build dbtools.slnx -nologo -v q
export MONO_IOMAP=all LANG=ja_JP.UTF-8
xvfb-run -a -s "-screen 0 1600x1200x24" \
  mono stubs/launcher/bin/Debug/net48/launcher.exe tests/bin/Debug/net48/xunit.console.exe \
  tests/bin/Debug/net48/tests.dll -noappdomain

#!/usr/bin/env bash
# Starts one program under Mono through the launcher, on the X display in $DISPLAY:
#   scripts/start.sh 002_part     データ構造移行
#   scripts/start.sh 003_dbtool   データ構造参照
#   scripts/start.sh 004_part     データ構造比較
# Its settings (<program>.cnfg), error log and manual sit beside the program in
# <part>/src/bin/Debug/net48.
set -euo pipefail
cd "$(dirname "$0")/.."
case "${1:-}" in
  002_part) program=データ構造移行 ;;
  003_dbtool) program=データ構造参照 ;;
  004_part) program=データ構造比較 ;;
  *) echo "usage: scripts/start.sh 002_part|003_dbtool|004_part" >&2; exit 2 ;;
esac
dotnet build "$1/src" -nologo -v q >/dev/null
dotnet build stubs/launcher -nologo -v q >/dev/null
launcher=$PWD/stubs/launcher/bin/Debug/net48/launcher.exe
cd "$1/src/bin/Debug/net48"
MONO_IOMAP=all LANG=ja_JP.UTF-8 exec mono "$launcher" "$program.exe"

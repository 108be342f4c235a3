#!/usr/bin/env bash
# Installs what this machine lacks, then `bash run.sh test` builds and runs the tests and
# `bash run.sh start` builds and starts the program (on $DISPLAY, or under Xvfb where none is set).
set -euo pipefail
cd "$(dirname "$0")"
missing=()
for package in mono-complete xvfb; do dpkg -s "$package" >/dev/null 2>&1 || missing+=("$package"); done
if [ ${#missing[@]} -gt 0 ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${missing[@]}" >/dev/null
fi
case "${1:-}" in
  test)
    xvfb-run -a dotnet test tests ;;
  start)
    dotnet build src -v q -nologo
    if [ -n "${DISPLAY:-}" ]; then mono src/bin/Debug/net48/BriviTec.exe
    else xvfb-run -a -s "-screen 0 1024x768x24" mono src/bin/Debug/net48/BriviTec.exe; fi ;;
  *) echo "usage: bash run.sh test|start" >&2; exit 2 ;;
esac

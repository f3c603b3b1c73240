#!/usr/bin/env bash
# Installs what this machine lacks, then builds the program, its tests and the stand-ins (see README.md).
set -euo pipefail
cd "$(dirname "$0")"
need=()
for p in mono-complete xvfb xauth xdg-utils; do
  dpkg -s "$p" >/dev/null 2>&1 || need+=("$p")
done
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
dotnet build tests/SystemQueryTool.Tests.vbproj -nologo -v q -clp:ErrorsOnly
# The programs the buttons start, where the code looks for them (stubs/env.sh points there).
host=src/bin/Debug/net48/host
mkdir -p "$host/system32" "$host/console" "$host/path"
cp stubs/hostprogram.sh "$host/system32/mstsc.exe"
cp stubs/hostprogram.sh "$host/console/CmRcViewer.exe"
cp stubs/hostprogram.sh "$host/path/Explorer.exe "
# Client Center, and its Start Menu shortcut (a symbolic link) under the name the program looks for in its
# working directory (Mono reads the Windows path as one file name); start.sh runs the program in that folder.
mkdir -p "$host/clientcenter" && cp stubs/hostprogram.sh "$host/clientcenter/SCCMCliCtrWPF.exe"
ln -sfn host/clientcenter/SCCMCliCtrWPF.exe "src/bin/Debug/net48/C:\ProgramData\Microsoft\Windows\Start Menu\Programs\Client Center for Configuration Manager 2012.lnk"
mkdir -p "$host/opener" && cp stubs/hostprogram.sh "$host/opener/xdg-open"   # the tests' opener (test.sh)

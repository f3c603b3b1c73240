#!/bin/sh
# Stand-in for the Windows programs the buttons start (mstsc.exe, CmRcViewer.exe, Explorer.exe, SCCMCliCtrWPF.exe): prints its
# name and what it was asked to open, on standard output and, where STANDIN_LOG names a file, there too.
line="$(basename "$0") $*"
printf '%s\n' "$line"
[ -n "$STANDIN_LOG" ] && printf '%s\n' "$line" >> "$STANDIN_LOG"
exit 0

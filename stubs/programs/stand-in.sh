#!/bin/sh
# Stand-in for another program that the suite starts (msiexec, cmd.exe, ava.exe, Startmenue.exe, BPPopEMail.exe …):
# it logs its name and arguments, one line, to $ALDETRA_PROGRAM_LOG (default: the temp folder) and exits 0.
log="${ALDETRA_PROGRAM_LOG:-${TMPDIR:-/tmp}/aldetra-programs.log}"
line="$(basename "$0")"
for a in "$@"; do line="$line [$a]"; done
echo "$line" >> "$log"
exit 0

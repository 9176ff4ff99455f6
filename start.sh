#!/bin/bash
# Starts the shipping desk with everything it needs (as root, after `bash .ci/run` or the same apt packages):
# MariaDB, CUPS's PDF printer, the build, the SQL Server stand-in, the web stand-in, then Rennono.exe from its folder.
cd "$(dirname "$0")"
source .ci/services || exit 1
cd Rennono/bin/Debug/net48
export MONO_IOMAP=all
if [ -n "$DISPLAY" ]; then exec mono Rennono.exe; else exec xvfb-run -a -s "-screen 0 1600x1200x24" mono Rennono.exe; fi

#!/usr/bin/env bash
# Starts the program: MariaDB up, the build, then the screen, under Xvfb where there is no display.
set -euo pipefail
cd "$(dirname "$0")"
bash setup.sh
dotnet build src/frmMate2YOSANOut.vbproj -nologo -v q -clp:ErrorsOnly
exe=src/bin/Debug/net48/frmMate2YOSANOut.exe
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; else exec xvfb-run -a mono "$exe"; fi

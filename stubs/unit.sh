#!/usr/bin/env bash
# Stand-in for a removable unit (CD, DVD, USB drive). Under Mono the unit list shows the unit "/",
# which the program reads at "/:\" and MONO_IOMAP maps to the folder "/:". This links the folder
# given as argument there, so the program catalogues it as the medium. Usage: stubs/unit.sh FOLDER
set -e
[ -d "${1:-}" ] || { echo "usage: $0 FOLDER" >&2; exit 2; }
ln -sfn "$(readlink -f "$1")" /:
echo "Unit stand-in: /: -> $(readlink -f "$1")"

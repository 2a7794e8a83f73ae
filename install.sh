#!/usr/bin/env bash
# Installs what Arquivo needs to build and run under Mono, where the machine lacks it (as root).
set -e
need=""
for p in mono-devel libmono-system-windows-forms4.0-cil libmono-system-xml-linq4.0-cil libgdiplus xvfb xauth xdotool cups cups-client cups-filters ghostscript fonts-dejavu-core; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq --no-install-recommends $need >/dev/null
fi
command -v dotnet >/dev/null || { echo "The .NET SDK (dotnet) is needed to build." >&2; exit 1; }

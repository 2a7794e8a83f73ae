#!/usr/bin/env bash
# Stand-in for the printer: a CUPS queue "Arquivo_Printer" with a generic PostScript driver
# whose device is a file, set as the default. Mono's System.Drawing prints through libcups.
# Each printed job lands, as PostScript, in $ARQUIVO_PRINTED (it replaces the last one).
# Usage: stubs/printer.sh   (as root; installs CUPS when it is missing and starts cupsd)
set -e
ARQUIVO_PRINTED=${ARQUIVO_PRINTED:-/var/spool/cups-arquivo/printed.ps}
if ! command -v cupsd >/dev/null || ! command -v lpadmin >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups cups-client cups-filters >/dev/null
fi
if ! grep -q '^FileDevice Yes' /etc/cups/cups-files.conf; then
  echo 'FileDevice Yes' >> /etc/cups/cups-files.conf
  pkill -x cupsd || true
  sleep 1
fi
if ! pgrep -x cupsd >/dev/null; then
  cupsd
  for i in $(seq 50); do lpstat -r >/dev/null 2>&1 && break; sleep 0.2; done
fi
mkdir -p "$(dirname "$ARQUIVO_PRINTED")"
chmod 777 "$(dirname "$ARQUIVO_PRINTED")"
lpadmin -p Arquivo_Printer -E -v "file://$ARQUIVO_PRINTED" -m drv:///sample.drv/generic.ppd
lpadmin -d Arquivo_Printer
echo "Printer stand-in: Arquivo_Printer, printed PostScript lands in $ARQUIVO_PRINTED"

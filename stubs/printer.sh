#!/usr/bin/env bash
# Stand-in for the printer, a device: CUPS with Debian's cups-pdf printer "PDF", made the default
# printer. Mono prints through CUPS, and each printed job lands as a PDF under ~/PDF.
# Installs the two packages when they are missing, starts cupsd and sets up the printer.
set -eu
if [ ! -x /usr/sbin/cupsd ] || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y --no-install-recommends cups printer-driver-cups-pdf
fi
pgrep -x cupsd >/dev/null || /usr/sbin/cupsd
for i in $(seq 100); do lpstat -r >/dev/null 2>&1 && break; sleep 0.1; done
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF

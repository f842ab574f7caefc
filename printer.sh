#!/usr/bin/env bash
# Gives the machine a printer, as a user would have one: Debian's CUPS with its PDF printer, named "PDF" and made
# the default (pages land as PDF files in the printing user's ~/PDF). 005 prints and previews through it. Run as root.
set -eu
dpkg -s cups printer-driver-cups-pdf >/dev/null 2>&1 || {
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y cups printer-driver-cups-pdf
}
# No systemd here: start the scheduler itself when it is not running, and wait for it.
lpstat -r 2>/dev/null | grep -q "is running" || cupsd
for i in $(seq 50); do lpstat -r 2>/dev/null | grep -q "is running" && break; sleep 0.2; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E
lpadmin -d PDF

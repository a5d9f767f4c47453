#!/usr/bin/env bash
# Makes the printer that the project prints to: Debian's cups and cups-pdf installed, cupsd running,
# and the queue PDF (a print job becomes a PDF file under ~/PDF) made the default.
set -e
[ -f /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd ] || { apt-get update -qq; DEBIAN_FRONTEND=noninteractive apt-get install -y -qq cups printer-driver-cups-pdf; }
if ! lpstat -r | grep -q "scheduler is running"; then
  cupsd
  for i in $(seq 20); do lpstat -r | grep -q "scheduler is running" && break; sleep 0.5; done
fi
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF

#!/usr/bin/env bash
# Stands in for a printer: CUPS with a PDF queue (Debian's cups and printer-driver-cups-pdf,
# installed by .ci/run). Starts cupsd if it is not running and makes the queue "PDF" the default.
# Printed pages land as PDF files in /var/spool/cups-pdf/<user>/. Run it again at any time.
set -eu
sed -i 's|^Out .*|Out /var/spool/cups-pdf/${USER}|' /etc/cups/cups-pdf.conf
mkdir -p /run/cups
up() { lpstat -r 2>/dev/null | grep -qx "scheduler is running"; }
up || cupsd
for i in $(seq 50); do up && break; sleep 0.2; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
echo "printer PDF: PDFs land in /var/spool/cups-pdf/$(id -un)/"

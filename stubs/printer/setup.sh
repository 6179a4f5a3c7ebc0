#!/bin/bash
# Stand-in for a printer: Debian's CUPS with a cups-pdf queue "PDF" as the default printer.
# Printing from the program writes PDF files (cups-pdf puts them in ~/PDF or /var/spool/cups-pdf).
# Starts cupsd when it is not running; safe to run again.
running() { lpstat -r 2>/dev/null | grep -q 'is running'; }
if ! running; then
    cupsd
    for i in $(seq 50); do running && break; sleep 0.1; done
fi
if ! lpstat -p PDF >/dev/null 2>&1; then
    lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
fi
lpadmin -d PDF

#!/bin/sh
# Stand-in for a printer: starts Debian's CUPS and makes a cups-pdf queue, PDF, the default one.
# A printed job lands as a PDF file in ~/PDF of the user who prints. Run it as root.
pgrep -x cupsd >/dev/null || cupsd
until lpstat -r >/dev/null 2>&1; do sleep 0.2; done
lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF

#!/bin/bash
# Stand-in for the printer (a device): starts the CUPS server (Debian "cups") if none answers and
# adds the queue "PDF" of Debian's "printer-driver-cups-pdf" as the default printer, so that
# Mono's PrintDocument finds a valid printer (its print preview refuses to run without one).
# Printing from the preview writes a PDF file (into ~/PDF of the printing user) instead of paper.
lpstat -r 2>/dev/null | grep -q "is running" || { setsid cupsd >/dev/null 2>&1; sleep 2; }
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd 2>/dev/null
lpadmin -d PDF && lpstat -d

#!/bin/bash
# Sets this machine up for the program's stand-ins (run as root, see README.md):
# - the printer: Debian's CUPS with the cups-pdf printer "PDF" as the default, which writes each
#   print job as a PDF file into ~/PDF;
# - the Word check: the key HKEY_CLASSES_ROOT\Word.Application in Mono's registry, so that the
#   program finds "Word" and uses the Word stand-in (stubs/WordApplication.vb).
pgrep -x cupsd >/dev/null || cupsd
for i in $(seq 1 50); do lpstat -r >/dev/null 2>&1 && break; sleep 0.2; done
lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF
mkdir -p /etc/mono/registry/ClassesRoot/word.application

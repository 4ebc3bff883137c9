#!/usr/bin/env bash
# Installs what a new machine lacks to build, run and test both programs: Mono, Xvfb, and
# Debian's CUPS PDF printer as the default printer that the programs read paper sizes from.
set -e
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v cupsd >/dev/null \
   || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
  apt-get update
  DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete xvfb cups printer-driver-cups-pdf
fi
# The print system may still be starting, or restarting after the install: try again until it answers.
for i in $(seq 30); do
  pgrep -x cupsd >/dev/null || cupsd
  { lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd; } \
    && lpoptions -d PDF >/dev/null && break
  sleep 1
done
lpoptions -d PDF >/dev/null

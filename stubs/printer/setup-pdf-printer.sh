#!/usr/bin/env bash
# Stand-in for a printer: a CUPS PDF printer from Debian's packages (cups, cups-pdf), so that the
# program's printing (System.Drawing.Printing under Mono) reaches a real print queue.
# It installs cups and cups-pdf with apt-get if missing, starts /usr/sbin/cupsd if it isn't running,
# adds the queue "PDF" (cups-pdf backend, A4) and makes it the default. Run as root; safe to run again.
# Where the pages land (set below in /etc/cups/cups-pdf.conf): ~/PDF of the user who prints (/root/PDF
# for root), one file per job, <title>-job_<N>.pdf with the CUPS job number N, so no job overwrites
# another. Mono 6.8 passes no title, so the files are named Untitled___1__enable-job_<N>.pdf.
# cups-pdf writes the file after PrintDocument.Print() has returned (here 0.1 s for a short job, about
# 0.5 s for 20 pages; the file grows meanwhile): a job is done when `lpstat -o PDF` prints nothing.
set -u
export DEBIAN_FRONTEND=noninteractive
if [ ! -x /usr/sbin/cupsd ] || [ ! -e /usr/lib/cups/backend/cups-pdf ]; then
  { apt-get update -qq && apt-get install -y -qq cups cups-pdf; } >/dev/null 2>&1 ||
    { echo "setup-pdf-printer: apt-get install cups cups-pdf failed" >&2; exit 1; }
fi
conf=/etc/cups/cups-pdf.conf
grep -qx 'Out ${HOME}/PDF' "$conf" || { sed -i '/^Out /d' "$conf"; echo 'Out ${HOME}/PDF' >> "$conf"; }
grep -qx 'Label 2' "$conf" || { sed -i '/^Label /d' "$conf"; echo 'Label 2' >> "$conf"; }
if ! lpstat -r 2>/dev/null | grep -q 'is running'; then
  /usr/sbin/cupsd || { echo "setup-pdf-printer: cupsd did not start" >&2; exit 1; }
  for _ in $(seq 50); do lpstat -r 2>/dev/null | grep -q 'is running' && break; sleep 0.1; done
fi
if ! lpstat -v PDF >/dev/null 2>&1; then
  # (lpadmin warns that printer drivers are deprecated; only its failure is shown)
  out=$(lpadmin -p PDF -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd -E 2>&1) ||
    { echo "setup-pdf-printer: lpadmin failed: $out" >&2; exit 1; }
fi
lpstat -d 2>/dev/null | grep -q ': PDF$' || lpadmin -d PDF

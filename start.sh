#!/usr/bin/env bash
# Starts BririLio or Gecko under Mono, with the SQL Server stand-in and an SMTP server on this machine.
# Usage: bash start.sh bririlio|gecko   (data kept in ./data; a screen from $DISPLAY or xvfb-run)
set -u
cd "$(dirname "$0")"
case "${1:-}" in
  bririlio) proj=001_BririLio/src; exe=BririLio.exe ;;
  gecko) proj=002_Gecko/src; exe=Gecko.exe ;;
  *) echo "usage: bash start.sh bririlio|gecko"; exit 2 ;;
esac
dotnet build -c Release stubs/SqlServer -v q -nologo >/dev/null || exit 1
dotnet build "$proj" -v q -nologo >/dev/null || exit 1
mkdir -p data/web
dotnet stubs/SqlServer/bin/Release/net10.0/SqlServer.dll --port 14330 --data data --scripts 002_Gecko/db --scripts 001_BririLio/db > data/sqlserver.log 2>&1 &
pids=$!
/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 > data/smtp.log 2>&1 &
pids="$pids $!"
/usr/bin/python3 -m http.server 8088 -b 127.0.0.1 -d data/web > /dev/null 2>&1 &
pids="$pids $!"
/usr/bin/python3 -m pyftpdlib -p 2121 -w -d data -u YOUR_FTP_USER -P YOUR_FTP_PASSWORD > data/ftp.log 2>&1 &
pids="$pids $!"
trap 'kill $pids 2>/dev/null' EXIT
for i in $(seq 100); do grep -q listening data/sqlserver.log && break; sleep 0.2; done
# en-NZ gives the $ amounts and dates of the Australian desktop the programs were made for; Mono's en-AU
# writes "Dec." for MMM, which they put into SQL dates.
export MONO_IOMAP=all LANG=en_NZ.UTF-8
if [ -n "${DISPLAY:-}" ]; then mono "$proj/bin/Debug/net48/$exe"; else xvfb-run -a -s '-screen 0 1280x1024x24' mono "$proj/bin/Debug/net48/$exe"; fi

#!/usr/bin/env bash
# Builds everything, starts the stand-ins the tests need on fresh data, runs the xunit tests under Mono in Xvfb.
set -u
cd "$(dirname "$0")/.."
dotnet build -c Release stubs/SqlServer -v q -nologo -clp:ErrorsOnly || exit 1
dotnet build tests -v q -nologo -clp:ErrorsOnly || exit 1
data=$(mktemp -d)
dotnet stubs/SqlServer/bin/Release/net10.0/SqlServer.dll --port 14330 --data "$data" --scripts 002_Gecko/db --scripts 001_BririLio/db > "$data/sql.log" 2>&1 &
pids=$!
/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 > "$data/smtp.log" 2>&1 &
pids="$pids $!"
/usr/bin/python3 -m http.server 8088 -b 127.0.0.1 -d "$data" > /dev/null 2>&1 &
pids="$pids $!"
/usr/bin/python3 -m pyftpdlib -p 2121 -w -d "$data" -u YOUR_FTP_USER -P YOUR_FTP_PASSWORD > "$data/ftp.log" 2>&1 &
pids="$pids $!"
trap 'kill $pids 2>/dev/null' EXIT
for i in $(seq 100); do grep -q listening "$data/sql.log" && break; sleep 0.2; done
runner=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
# en-NZ as start.sh runs the programs. A large nursery leaves collections to Dialogs.Start, so fonts are not finalized while a form draws (libgdiplus is not thread-safe).
MONO_GC_PARAMS=nursery-size=256m MONO_IOMAP=all LANG=en_NZ.UTF-8 SMTP_LOG="$data/smtp.log" timeout 1200 xvfb-run -a -s '-screen 0 1280x1024x24' mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow -noappdomain -xml "$data/results.xml" "$@"
# The verdict is the runner's results file: Mono may still throw from a finalizer once the runner has written it.
python3 -c "import sys,xml.etree.ElementTree as E; a=E.parse(sys.argv[1]).getroot().find('assembly'); f=int(a.get('failed'))+int(a.get('errors')); print(a.get('passed'),'passed,',f,'failed'); sys.exit(1 if f or a.get('total')=='0' else 0)" "$data/results.xml"

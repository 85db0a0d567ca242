#!/usr/bin/env bash
# Builds every part and runs all tests under Mono and Xvfb; its last line is "N passed, N failed".
set -u
cd "$(dirname "$0")"
gcc -shared -fPIC -o stubs/libwinmm.so stubs/winmm.c || exit 1
gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c -lX11 || exit 1
dotnet build MeterTests/MeterTests.vbproj -nologo -v q || exit 1
# The mail and FTP servers that TorraLix's tests send to, on this machine only
servers=$(mktemp -d)
mkdir -p "$servers/ftp"
/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:25 -c aiosmtpd.handlers.Mailbox "$servers/mail" &
smtp=$!
/usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 2121 -w -d "$servers/ftp" -u meter -P meterpass >/dev/null 2>&1 &
ftp=$!
trap 'kill $smtp $ftp 2>/dev/null; rm -rf "$servers"' EXIT
export TEST_MAILDIR="$servers/mail" TEST_SMTP_HOST=127.0.0.1 TEST_FTP_ROOT="$servers/ftp" TEST_FTP_FOLDER=ftp://127.0.0.1:2121 TEST_FTP_USER=meter TEST_FTP_PASSWORD=meterpass
sleep 1
out=$(mktemp)
(cd MeterTests/bin/Debug/net48 && PATH="$PWD/../../../../stubs:$PATH" LD_LIBRARY_PATH="$PWD/../../../../stubs" MONO_IOMAP=all xvfb-run -a mono xunit.console.exe MeterTests.dll -parallel none) 2>&1 | tee "$out"
summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$out" | tail -n 1)
rm -f "$out"
[ -n "$summary" ] || { echo "0 passed, 1 failed"; exit 1; }
read -r total errors failed skipped <<<"$(echo "$summary" | tr -dc '0-9 ' | xargs)"
echo "$((total - errors - failed - skipped)) passed, $((errors + failed)) failed"
[ $((errors + failed)) -eq 0 ]

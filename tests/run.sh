#!/usr/bin/env bash
# Builds both programs, the stand-ins and the tests, then runs the tests under Mono and Xvfb.
# Prints a last line "N passed, N failed"; exits non-zero on a build error or a failed test.
set -uo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
cd "$root"
dotnet build tests/Tests.vbproj -c Release -nologo -v:q || exit 1
# The Notepad stand-in (Config's log viewers run notepad.exe, found on PATH; Mono needs its x bit).
dotnet build stubs/Notepad/Notepad.vbproj -c Release -nologo -v:q || exit 1
chmod +x stubs/Notepad/bin/Release/net48/notepad.exe
export PATH="$root/stubs/Notepad/bin/Release/net48:$PATH"
export MONO_IOMAP=all
# Help > Setup Wizard starts ..\Driver_LS\Setup.exe: Mono finds the file (MONO_IOMAP) but takes the
# path before its last '/' as the wizard's folder, so MONO_PATH names the programs' folder.
export MONO_PATH="$root/bin/Release/Driver_LS"
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
out=$(mktemp)
# The program keeps its settings and ASCOM profile under $HOME: the tests get a home of their own.
export HOME=$(mktemp -d)
# FTP tests (tests/FtpTests.vb): the program always connects to port 21; start a server there on
# 127.0.0.1 (user solravex, password solravex) unless one already listens, and stop it at the end.
if ! (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null; then
    mkdir -p "$HOME/ftp-root"
    /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p 21 -w -d "$HOME/ftp-root" -u solravex -P solravex >"$HOME/ftp.log" 2>&1 &
    ftp_pid=$!
    trap 'kill "$ftp_pid" 2>/dev/null' EXIT
    for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/21) 2>/dev/null && break; sleep 0.1; done
fi
timeout 2700 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Release/net48/SolraVex.Tests.dll -parallel none -noshadow -noappdomain "$@" 2>&1 | tee "$out"
rc=${PIPESTATUS[0]}
line=$(grep -E "^=== TEST EXECUTION SUMMARY ===" -A3 "$out" | grep -oE "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+" | tail -1)
total=$(echo "$line" | sed -E 's/Total: ([0-9]+).*/\1/'); failed=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
skipped=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/'); errors=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
[ -n "$total" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
[ "$rc" -eq 0 ] && [ "$failed" -eq 0 ] && [ "$errors" -eq 0 ]

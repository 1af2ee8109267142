#!/usr/bin/env bash
# Maps numbers.example to this machine and starts the numbers server stand-in there unless one
# answers already; prints the process id of the server it started. Needs the solution built.
set -eu
as_root=$([ "$(id -u)" = 0 ] || echo sudo)
grep -q ' numbers.example$' /etc/hosts || echo '127.0.0.1 numbers.example' | $as_root tee -a /etc/hosts >/dev/null
answers() { (exec 3<>/dev/tcp/numbers.example/80) 2>/dev/null; }
answers && exit 0
$as_root mono "$(dirname "$0")/bin/Debug/net48/NumbersServer.exe" >&2 &
echo $!
for _ in $(seq 100); do answers && exit 0; sleep 0.1; done
echo "the numbers server stand-in did not start" >&2
exit 1

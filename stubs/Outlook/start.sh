#!/usr/bin/env bash
# Starts the add-in in the Outlook stand-in with the numbers server stand-in up, on this display,
# or under xvfb-run where there is none. Settings stay in Mono's registry under HOME.
set -eu
cd "$(dirname "$0")/../.."
dotnet build OLConfCall.slnx
as_root=$([ "$(id -u)" = 0 ] || echo sudo)
server=$(bash stubs/NumbersServer/up.sh)
trap '[ -z "$server" ] || $as_root kill $server' EXIT
export TEMP=${TEMP:-$(mktemp -d)} MONO_IOMAP=all
cd 001_OutlookAddIn1/src/bin/Debug/net48
if [ -n "${DISPLAY:-}" ]; then mono Outlook.exe OutlookAddIn1.dll; else xvfb-run -a mono Outlook.exe OutlookAddIn1.dll; fi

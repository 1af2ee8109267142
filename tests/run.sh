#!/usr/bin/env bash
# Builds the solution and runs the tests under Mono and Xvfb, with the numbers server stand-in up
# and TEMP and HOME fresh folders of this run, so that cache files and Mono's registry start empty.
set -eu
cd "$(dirname "$0")/.."
dotnet build OLConfCall.slnx
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
as_root=$([ "$(id -u)" = 0 ] || echo sudo)
server=$(bash stubs/NumbersServer/up.sh)
trap '[ -z "$server" ] || $as_root kill $server' EXIT
run=$(mktemp -d)
mkdir "$run/home" "$run/temp"
HOME=$run/home TEMP=$run/temp MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Debug/net48/Tests.dll -noshadow

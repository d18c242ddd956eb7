#!/bin/bash
# Builds everything and runs the tests under Xvfb with the native stand-ins, from a fresh home
# (config) folder; prints the runner's results and exits non-zero when a test fails.
set -e
cd "$(dirname "$0")"
./build.sh
BIN=$PWD/tests/HostInterface.Tests/bin/Debug/net48
PACKAGES=$(dotnet nuget locals global-packages --list | sed "s/^[^:]*: //")
cp -n "$PACKAGES"/xunit.runner.console/2.9.3/tools/net472/* "$BIN/"
rm -f "$BIN/results.xml"
TEST_HOME=$(mktemp -d)
cd "$BIN"
HOME=$TEST_HOME MONO_IOMAP=all LD_PRELOAD=$BIN/libptyioctl.so xvfb-run -a mono xunit.console.exe HostInterface.Tests.dll -noappdomain -xml "$PWD/results.xml" "$@"

#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono and Xvfb in a Japanese locale,
# with a scratch HOME for the settings, the registry and the desktop. Extra arguments go to NUnit.
set -e
cd "$(dirname "$0")"
dotnet build braneRix.Tests.vbproj -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe"
export HOME=$(mktemp -d) LANG=ja_JP.UTF-8 LC_ALL=ja_JP.UTF-8 MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1024x768x24" mono "$runner" bin/Debug/net48/braneRix.Tests.dll --inprocess --noresult "$@"

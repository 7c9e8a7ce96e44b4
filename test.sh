#!/usr/bin/env bash
# Builds both programs and the tests, then runs every test under Mono (README: Build and test).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/Tests.vbproj -c Release -nologo -v q
cd tests/bin/Release/net48
MONO_IOMAP=all LANG=hr_HR.UTF-8 mono xunit.console.exe Tests.dll -parallel none -noappdomain

#!/usr/bin/env bash
# Builds the add-in, the stand-ins in stubs/ and the tests, then runs the tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"

mkdir -p stubs/native/bin
gcc -shared -fPIC -Wall -o stubs/native/bin/libshell32.so stubs/native/shell32.c
dotnet build tests/DalrorexRemoteSyncAgent.Tests.vbproj -c Release -nologo -v quiet
dotnet build stubs/Uninstall/Uninstall.vbproj -c Release -nologo -v quiet

runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
export LD_LIBRARY_PATH="$PWD/stubs/native/bin"
# The tests' registry writes (Mono's user registry under $HOME/.mono, its machine registry at
# MONO_REGISTRY_PATH) go to a scratch folder, not to yours.
scratch=$(mktemp -d)
trap 'rm -rf "$scratch"' EXIT
status=0
HOME="$scratch" MONO_REGISTRY_PATH="$scratch/registry" xvfb-run -a mono "$runner" tests/bin/Release/net48/DalrorexRemoteSyncAgent.Tests.dll -noshadow \
    | tee "$scratch/results.txt" || status=$?
# The closing line in the plain form: N passed, N failed.
grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$scratch/results.txt" \
    | awk -F'[:,] *' '{ print $2 - $4 - $6 - $8 " passed, " $4 + $6 " failed, " $8 " skipped" }'
exit $status

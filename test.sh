#!/usr/bin/env bash
# Builds both parts (with the Windows stand-in and the tests) and runs every test under Mono.
# Prints "N passed, N failed" last and fails when a test fails or a build breaks.
set -uo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build 002_MeldaVex0/tests/MeldaVex.Tests.csproj -nologo -v q || exit 1
dotnet build 001_CustomInstaller/tests/CustomInstaller.Tests.vbproj -nologo -v q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
passed=0
failed=0
for dll in 002_MeldaVex0/tests/bin/Debug/net48/MeldaVex.Tests.dll 001_CustomInstaller/tests/bin/Debug/net48/CustomInstaller.Tests.dll; do
    out=$(xvfb-run -a mono "$runner" "$dll" -noshadow -noappdomain 2>&1)
    echo "$out"
    summary=$(echo "$out" | grep -E "Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+" | tail -1)
    if [ -z "$summary" ]; then
        failed=$((failed + 1))
        continue
    fi
    total=$(echo "$summary" | sed -E 's/.*Total: ([0-9]+).*/\1/')
    errors=$(echo "$summary" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
    fails=$(echo "$summary" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
    skipped=$(echo "$summary" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
    passed=$((passed + total - fails - skipped))
    failed=$((failed + fails + errors))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]

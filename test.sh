#!/usr/bin/env bash
# Builds the three programs into build/ (one install folder) and runs every test project under Mono.
# Ends with the plain summary line "N passed, N failed".
set -eo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all

if [ -f stubs/ldap/package.json ] && [ ! -d stubs/ldap/node_modules ]; then
    npm ci --prefix stubs/ldap --no-audit --no-fund >/dev/null
fi

for p in */src/*.vbproj stubs/svcctl/*.vbproj tests/*/*.vbproj; do
    dotnet build "$p" -nologo -v q -clp:ErrorsOnly
done

runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
dlls=""
for p in tests/*/*.vbproj; do
    n=$(basename "$p" .vbproj)
    dlls="$dlls $(dirname "$p")/bin/Debug/$n.dll"
done
log=$(mktemp)
status=0
mono "$runner" $dlls -parallel none -noshadow 2>&1 | tee "$log" || status=$?
# Each assembly's summary line reads "  Name  Total: T, Errors: E, Failed: F, Skipped: S, Time: ..."
awk '/Total: +[0-9]+, Errors: +[0-9]+, Failed: +[0-9]+, Skipped: +[0-9]+/ {
        for (i = 1; i <= NF; i++) { v = $(i + 1); gsub(",", "", v)
            if ($i == "Total:") t += v; if ($i == "Errors:") e += v
            if ($i == "Failed:") f += v; if ($i == "Skipped:") s += v }
        n++ }
     END { if (n == 0) { print "0 passed, 1 failed"; exit 1 }
           printf "%d passed, %d failed", t - f - e - s, f + e; if (s) printf ", %d skipped", s; print "" }' "$log"
rm -f "$log"
exit $status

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

runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48"
log=$(mktemp)
status=0
# Each test assembly runs in its own process, in the runner's own application domain: Mono can crash or
# hang unloading a test domain after its LDAP client ran. The runner then reads the test assembly's
# settings (the directory stand-in's port) as its own .config.
for p in tests/*/*.vbproj; do
    n=$(basename "$p" .vbproj)
    out="$(dirname "$p")/bin/Debug"
    cp "$runner"/xunit.console.exe "$runner"/xunit.abstractions.dll "$runner"/xunit.runner.*.dll "$out"/
    if [ -f "$out/$n.dll.config" ]; then cp "$out/$n.dll.config" "$out/xunit.console.exe.config"; fi
    mono "$out/xunit.console.exe" "$out/$n.dll" -noappdomain -parallel none -noshadow 2>&1 | tee -a "$log" || status=$?
done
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

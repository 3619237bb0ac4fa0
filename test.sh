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
    run="$out/xunit.out"
    # Mono 6.8 now and then crashes (an assertion on the ThreadAbortException with which its LDAP client
    # ends a connection's reader thread) or hangs, in a run or at its exit. A runner that crashes or hangs
    # before its summary (five minutes) is started again, up to four times in all; one that hangs after
    # its summary has half a minute to end, then is ended and its summary stands. Each runner has its own
    # session, so what it started (the directory stand-in) is ended with it.
    for attempt in 1 2 3 4; do
        : > "$run"
        setsid mono "$out/xunit.console.exe" "$out/$n.dll" -noappdomain -parallel none -noshadow >> "$run" 2>&1 &
        pid=$!
        tail -n +1 -f --pid=$pid "$run" &
        waited=0
        after=0
        while kill -0 $pid 2>/dev/null; do
            if grep -q "Total: .*Time:" "$run"; then after=$((after + 1)); else waited=$((waited + 1)); fi
            if [ $after -ge 30 ] || [ $waited -ge 300 ]; then kill -9 $pid; break; fi
            sleep 1
        done
        rc=0
        wait $pid || rc=$?
        wait
        kill -9 -- -$pid 2>/dev/null || true
        if grep -q "Total: .*Time:" "$run"; then break; fi
        echo "(runner of $n ended with $rc before its summary, run $attempt of 4)"
    done
    if [ $rc -ne 0 ] && [ $after -lt 30 ]; then status=$rc; fi
    cat "$run" >> "$log"
done
# Each assembly's summary line reads "  Name  Total: T, Errors: E, Failed: F, Skipped: S, Time: ..."
awk '/Total: +[0-9]+, Errors: +[0-9]+, Failed: +[0-9]+, Skipped: +[0-9]+/ {
        for (i = 1; i <= NF; i++) { v = $(i + 1); gsub(",", "", v)
            if ($i == "Total:") t += v; if ($i == "Errors:") e += v
            if ($i == "Failed:") f += v; if ($i == "Skipped:") s += v }
        n++ }
     END { if (n == 0) { print "0 passed, 1 failed"; exit 1 }
           printf "%d passed, %d failed", t - f - e - s, f + e; if (s) printf ", %d skipped", s; print ""
           if (f + e) exit 1 }' "$log" || status=1
rm -f "$log"
exit $status

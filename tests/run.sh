#!/usr/bin/env bash
# Builds the whole solution and runs every test assembly under Mono (forms under Xvfb).
# The last line reads "N passed, N failed"; the exit code is non-zero when a test fails.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build Trading.sln -nologo -v q -clp:NoSummary || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
export MONO_IOMAP=all
# Mono's crash report after a native abort (below) could hang in its telemetry dump: it is left out.
export MONO_DEBUG=no-gdb-backtrace
out=$(mktemp -d)
# The terminal's tests write beside the runner (Application.StartupPath): a copy of it per run.
mkdir "$out/runner" && cp "$packages"/xunit.runner.console/2.9.3/tools/net472/xunit.* "$out/runner"
runner="$out/runner/xunit.console.exe"
# Mono's HttpListener can throw on a pool thread when a test's listener closes under a late request
# (HttpConnection.LocalEndPoint); such a throw ends the runner and every result with it: the runner
# lets a background thread's exception end that thread alone (it is still printed).
sed -i 's|<runtime>|<runtime><legacyUnhandledExceptionPolicy enabled="1"/>|' "$runner.config"
# One X display for the whole run, the forms' tests share it; -noreset: Xvfb resetting as the last
# client of an assembly leaves refused the next assembly's first connection.
xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" bash -c '
  status=0
  # The ZALRORO stores run on the local SQL Server Express stand-in, on a database folder of this run.
  sqlserver() {
    mono stubs/SqlServerExpress/bin/Debug/SqlServerExpress.exe 1433 "$1" >"$1.log" 2>&1 & sqlserver=$!
    for i in $(seq 100); do (exec 3<>/dev/tcp/127.0.0.1/1433) 2>/dev/null && break; sleep 0.2; done
  }
  sqlserver "$1/sql-data"
  cp -r "$(dirname "$0")" "$1/runner.new"
  for dll in tests/*.Tests/bin/Debug/*.Tests.dll; do
    timeout -s KILL 600 mono "$0" "$dll" -noshadow -xml "$1/$(basename "$dll" .dll).xml"; rc=$?
    # A native crash under Mono (libgdiplus freeing a font family twice, now and then, in the forms'"'"'
    # tests) ends the runner by a signal with no result (a runner still running after 10 minutes is
    # killed): that assembly runs once more, from a new runner folder on new stores.
    if [ $rc -gt 128 ]; then
      kill $sqlserver; wait $sqlserver; sqlserver "$1/sql-data.new"
      rm -rf "$(dirname "$0")" && cp -r "$1/runner.new" "$(dirname "$0")"
      timeout -s KILL 600 mono "$0" "$dll" -noshadow -xml "$1/$(basename "$dll" .dll).xml"; rc=$?
    fi
    [ $rc -eq 0 ] || status=1
  done
  kill $sqlserver
  exit $status' "$runner" "$out"
status=$?
python3 - "$out" <<'PY'
import glob, sys, xml.etree.ElementTree as ET
passed = failed = 0
for f in glob.glob(sys.argv[1] + "/*.xml"):
    for a in ET.parse(f).getroot().iter("assembly"):
        passed += int(a.get("passed", 0)); failed += int(a.get("failed", 0)) + int(a.get("errors", 0))
print(f"{passed} passed, {failed} failed")
sys.exit(1 if failed else 0)
PY
[ $? -eq 0 ] && [ $status -eq 0 ]

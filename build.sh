#!/usr/bin/env bash
# Builds everything: the native stand-ins, the three programs, the stubs and the tests, and puts the
# native stand-ins and tool wrappers next to each program. "bash build.sh test" also runs the tests.
set -euo pipefail
cd "$(dirname "$0")"
mkdir -p stubs/native/out
gcc -shared -fPIC -O2 -o stubs/native/out/libwinapi.so stubs/native/winapi.c
gcc -O2 -o stubs/native/out/ZenvitorAudioRepeater.dll stubs/native/repeater.c
dotnet build tests/Tests.vbproj -nologo -v q -clp:NoSummary
for out in 001_EvneTia/src/bin/Debug/net48 002_GarvoVia/src/bin/Debug/net48 003_VideoDownloadCapture/src/bin/Debug/net48 tests/bin/Debug/net48; do
  [ -d "$out" ] || continue
  cp stubs/native/out/* "$out"/
  for c in */src/bin/Debug/net48/*.exe.config; do cp -n "$c" "$out"/ 2>/dev/null || true; done
  [ -d stubs/tools ] && cp stubs/tools/* "$out"/ && chmod +x "$out"/*.dll 2>/dev/null || true
done
if [ "${1:-}" = test ]; then
  # The runner is copied beside the tests so that Application.StartupPath is where the tools are.
  cd tests/bin/Debug/net48 && rm -f results.xml
  cp -n ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/* .
  runner=xunit.console.exe
  export MONO_IOMAP=all HOME="$(mktemp -d)"
  run() { timeout -k 30 2400 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" Tests.dll -noshadow -noappdomain -parallel none -xml results.xml || true; }
  run
  # libgdiplus under Mono 6.8 can abort the whole process (seen: GdipDeleteFont on the finalizer thread, a double free
  # in fontconfig); a run that ended that way, with no report, is made once more.
  [ -f results.xml ] || { echo "The test process ended without a report; running the tests again."; run; }
  # The result is the runner's report: Mono 6.8 may abort while tearing down leftover threads after it is written.
  summary=$(grep -o '<assembly [^>]*>' results.xml | head -1) || summary=""
  count() { echo "$summary" | grep -o " $1=\"[0-9]*\"" | grep -o '[0-9]*' || echo 0; }
  passed=$(count passed); failed=$(( $(count failed) + $(count errors) ))
  echo "$passed passed, $failed failed"
  [ "$passed" -gt 0 ] && [ "$failed" -eq 0 ]
fi

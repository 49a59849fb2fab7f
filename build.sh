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
  # One process a test class: Mono 6.8 sometimes aborts a process (seen: a ThreadAbortException it could not make
  # while tearing down threads, and GdipDeleteFont on the finalizer thread, a double free in fontconfig). A class
  # whose run ended that way, with no report, is run once more.
  passed=0; failed=0; display=99
  for class in $(sed -n 's/^Public Class \([A-Za-z]*\).*/\1/p' ../../../*.vb); do
    for attempt in 1 2; do
      rm -f results.xml
      # Each run starts at a display number of its own: the X server of the run before may still be closing
      # (once seen: "Could not open display" for a whole class).
      display=$(( display + 1 ))
      timeout -k 30 1200 xvfb-run -a -n "$display" -s "-screen 0 1280x1024x24" mono "$runner" Tests.dll -noshadow -noappdomain -parallel none -class "Tests.$class" -xml results.xml || true
      [ -f results.xml ] && break
      echo "The $class run ended without a report."
    done
    summary=$(grep -o '<assembly [^>]*>' results.xml 2>/dev/null | head -1) || summary=""
    count() { echo "$summary" | grep -o " $1=\"[0-9]*\"" | grep -o '[0-9]*' || echo 0; }
    passed=$(( passed + $(count passed) ))
    failed=$(( failed + $(count failed) + $(count errors) ))
    [ -n "$summary" ] || failed=$(( failed + 1 ))
  done
  echo "$passed passed, $failed failed"
  [ "$passed" -gt 0 ] && [ "$failed" -eq 0 ]
fi

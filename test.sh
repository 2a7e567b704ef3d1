#!/usr/bin/env bash
# Installs what the machine lacks, restores and builds everything, and runs every test under Mono.
set -u
cd "$(dirname "$0")"
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null || ! command -v xauth >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb xauth >/dev/null || exit 1
fi
# One X server for the whole run: WinForms needs a display.
[ -n "${DISPLAY:-}" ] || exec xvfb-run -a bash "$0" "$@"
dotnet build Backend.slnx -nologo -v q -clp:ErrorsOnly || exit 1

packages=$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48"
bash stubs/standin.sh start || exit 1
# Fresh user settings each run (Mono keeps them under XDG_DATA_HOME).
export XDG_DATA_HOME=$(mktemp -d)
trap 'bash stubs/standin.sh stop; rm -rf "$XDG_DATA_HOME"' EXIT
total=0 failed=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  # Mono's settings provider reads the entry program's .config, so the runner runs beside the
  # tests, in-process, with the test assembly's config as its own.
  bin=$(dirname "$dll")
  cp "$runner"/xunit.console.exe "$runner"/xunit.runner.*.dll "$bin"/
  cp "$dll.config" "$bin/xunit.console.exe.config"
  out=$(cd "$bin" && mono xunit.console.exe "$(basename "$dll")" -appdomains denied 2>&1)
  echo "$out"
  line=$(echo "$out" | grep -E 'Total: [0-9]+' | tail -1)
  [ -n "$line" ] || { echo "no result from $dll"; failed=$((failed + 1)); continue; }
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+), Failed: ([0-9]+).*/\1+\2/')
  total=$((total + t)); failed=$((failed + f))
done
echo "$((total - failed)) passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$total" -gt 0 ]

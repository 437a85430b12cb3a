#!/usr/bin/env bash
# Builds TelmeBex and runs its tests under Mono, each group in the panel stand-in's network
# (stubs/panel-net.sh): the default panel, a PC with two adapters, a panel with other firmware and
# no panel at all. Run as root. Starts Xvfb when no DISPLAY is set.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build TelmeBex.slnx -nologo -v q || exit 1
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  xvfb=$!
  trap 'kill $xvfb' EXIT
  export DISPLAY=:99
  sleep 2
fi
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
tests=tests/TelmeBex.Tests/bin/Debug/net48/TelmeBex.Tests.dll
passed=0
failed=0
group() { # "network options", then the xunit trait filter
  local net=$1 out
  shift
  out=$(mktemp)
  # shellcheck disable=SC2086
  stubs/panel-net.sh $net -- mono "$runner" "$tests" -noshadow -parallel none "$@" 2>&1 | tee "$out"
  local total fail errors
  total=$(sed -n 's/.*Total: \([0-9]*\).*/\1/p' "$out" | tail -n 1)
  fail=$(sed -n 's/.*Failed: \([0-9]*\).*/\1/p' "$out" | tail -n 1)
  errors=$(sed -n 's/.*Errors: \([0-9]*\).*/\1/p' "$out" | tail -n 1)
  if [ -z "$total" ]; then failed=$((failed + 1)); return; fi
  passed=$((passed + total - fail))
  failed=$((failed + fail + errors))
}
others=(-notrait Network=TwoAdapters -notrait Network=OtherFirmware -notrait Network=NoPanel)
group "-- --firmware ARVIGOnano2Biamp=V1.07" "${others[@]}"
group "--second-adapter" -trait Network=TwoAdapters
group "-- --firmware ARVIGOnano2QSC=V1.00" -trait Network=OtherFirmware
group "--no-panel" -trait Network=NoPanel
echo "$passed passed, $failed failed"
[ "$failed" = 0 ]

#!/usr/bin/env bash
# Calritro: one command to build and test, one to start.
#   ./run.sh test    installs Mono and Xvfb when missing, builds Calritro.sln, runs all tests
#   ./run.sh start   builds, starts the server stand-in on 127.0.0.1 and opens the program
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all

install_missing() {
  if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null; then
    apt-get update && apt-get install -y mono-complete xvfb
  fi
}

# Runs a command under Xvfb when no display is set.
with_display() {
  if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; fi
}

build() {
  dotnet build Calritro.sln -clp:ErrorsOnly -v q
}

# Runs one piece of the tests into $piece. Mono here can abort (heap corruption, libgdiplus freeing a
# font twice) and then hang, ignoring the TERM (hence -k); a piece it ends before its summary runs again,
# up to three times, without the tests that passed in it (a theory's cases run again whole).
run_piece() {
  local try name skip=()
  for try in 1 2 3; do
    with_display timeout -k 60 1800 mono "$runner" "$@" "${skip[@]}" -noappdomain -parallel none -verbose 2>&1 | tee "$piece"
    cat "$piece" >> "$log"
    if grep -qE "Total: +[0-9]+, Errors:" "$piece"; then return; fi
    grep -F "[STARTING]" "$piece" | tail -1 | sed "s/^ */ABORTED: try $try at /" | tee -a "$log"
    for name in $(sed -nE 's/^ +([A-Za-z0-9_.]+) \[FINISHED\].*/\1/p' "$piece"); do
      grep -qF " $name [FAIL]" "$piece" || { skip+=(-nomethod "$name"); resumed=$((resumed + 1)); }
    done
  done
  echo "ABORTED: $*" | tee -a "$log"
}

run_tests() {
  local runner
  runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
  local log piece resumed=0
  log=$(mktemp)
  piece=$(mktemp)
  local vb=tests/Calritro.Tests.VB/bin/Debug/Calritro.Tests.VB.dll
  set +e
  run_piece tests/Calritro.Tests.CSharp/bin/Debug/Calritro.Tests.CSharp.dll
  run_piece "$vb" -class Calritro.Tests.VB.MainTests
  run_piece "$vb" -noclass Calritro.Tests.VB.MainTests
  set -e
  # The summaries decide, with the tests that passed before an abort: three pieces, none aborted, no
  # error or failure.
  local tally
  tally=$(grep -oE "Total: +[0-9]+, Errors: +[0-9]+, Failed: +[0-9]+" "$log" |
    awk -v r="$resumed" -F'[:,] +' '{ t += $2; f += $4 + $6 } END { print t - f + r " passed, " f " failed, " NR " pieces" }')
  echo "$tally"
  # The failed tests' names and the first lines of their errors again, after the long output, where
  # the end of a log shows them.
  grep -F -A3 "[FAIL]" "$log" || true
  grep -F "ABORTED:" "$log" || true
  rm -f "$log" "$piece"
  [[ "$tally" == *" 0 failed, 3 pieces" ]]
}

case "${1:-}" in
  test)
    install_missing
    build
    run_tests
    ;;
  start)
    install_missing
    build
    # The server stand-in on this machine, and the sign-in form's server setting pointed at it; the
    # language choice shows as it does after a sign-in has saved the server's translation setting.
    port=${CALRITRO_PORT:-8731}
    mono stubs/CalritroServices/bin/Debug/CalritroServices.exe "$port" 015_callarel/src/bin/Debug &
    server=$!
    trap 'kill $server 2>/dev/null' EXIT
    csharp -r:Microsoft.VisualBasic -e "Microsoft.VisualBasic.Interaction.SaveSetting(\"salestar\", \"Retail\", \"ServerPath\", \"http://127.0.0.1:$port/calritroservices/wsMain.asmx\"); Microsoft.VisualBasic.Interaction.SaveSetting(\"salestar\", \"Retail\", \"bUseLanguageTranslation\", \"True\");"
    cd 015_callarel/src/bin/Debug
    with_display mono callarel.exe
    ;;
  *)
    echo "usage: $0 test|start" >&2
    exit 2
    ;;
esac

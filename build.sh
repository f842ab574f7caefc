#!/usr/bin/env bash
# Builds every part that is in the build; "./build.sh test" then runs all tests under Mono and Xvfb.
set -eu
cd "$(dirname "$0")"

# The parts, examples and tests in the build, in build order.
PROJECTS="
002_CalveTec/src/CalveTec.csproj
002_CalveTec/example/CalveTec.Example.csproj
003_MSHTML/src/MSHTML.csproj
003_MSHTML/example/MSHTML.Example.csproj
006_yahoo/src/yahoo.csproj
006_yahoo/example/yahoo.Example.csproj
005_MassiveKeywordListBuilder/src/MassiveKeywordListBuilder.csproj
004_flipstatpro/src/flipstatpro.csproj
001_DogFile/src/DogFile.vbproj
"
TESTS="
002_CalveTec/test/CalveTec.Tests.csproj
003_MSHTML/test/MSHTML.Tests.csproj
006_yahoo/test/yahoo.Tests.csproj
005_MassiveKeywordListBuilder/test/MassiveKeywordListBuilder.Tests.csproj
004_flipstatpro/test/flipstatpro.Tests.csproj
001_DogFile/test/DogFile.Tests.vbproj
"

for p in $PROJECTS $TESTS; do
  echo "== build $p"
  dotnet build "$p" -nologo -v q -clp:NoSummary
done

[ "${1:-}" = test ] || exit 0

export MONO_IOMAP=all
runner="$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')xunit.runner.console/2.9.3/tools/net48"
passed=0; failed=0; rc=0
for t in $TESTS; do
  name=$(basename "$t" .csproj); name=${name%.vbproj}
  dll=$(find "$(dirname "$t")/bin/Debug/net48" -maxdepth 1 -name "$name.dll" | head -1)
  echo "== test $dll"
  # The runner runs from the test's own folder, so the programs' Application.StartupPath is that folder.
  cp "$runner"/xunit.* "$(dirname "$dll")/"
  out=$(mktemp)
  # 004's and 005's tests reach the site stand-ins, so they run behind its proxy, with its throw-away home; the
  # others get a home of their own too, so a user's saved dialog settings (~/.mono, e.g. a file dialog's last
  # folder, since deleted) don't reach them; it is removed when the run ends. A part's whole test run is ended
  # 20 minutes after it began.
  home=$(mktemp -d); wrap="env HOME=$home"; [ "${t#004_}" = "$t" ] && [ "${t#005_}" = "$t" ] || wrap=stubs/with-stubs.sh
  $wrap xvfb-run -a timeout 1200 mono "$(dirname "$dll")/xunit.console.exe" "$dll" -noshadow 2>&1 | tee "$out" || rc=1
  rm -rf "$home"
  line=$(grep -E 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+' "$out" | tail -1)
  total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$line"); errs=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$line")
  fail=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$line"); skip=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$line")
  [ -n "$line" ] || { rc=1; continue; }
  passed=$((passed + total - fail - skip)); failed=$((failed + fail + errs))
  rm -f "$out"
done
echo "$passed passed, $failed failed"
[ $rc -eq 0 ] && [ $failed -eq 0 ]

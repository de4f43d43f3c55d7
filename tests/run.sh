#!/bin/sh
# Builds the solution and runs the tests one test class per test host under Xvfb. Mono's WinForms can
# crash a test host natively (SIGSEGV) after many windows, or leave it hanging; a class whose host crashed or
# hung (15 minutes) runs again (3 tries). Xvfb runs with -noreset: libgdiplus opens and closes the display once
# before WinForms opens it, and a resetting Xvfb refuses that second connection now and then ("Could not open display").
cd "$(dirname "$0")/.." || exit 1
export MONO_IOMAP=all temp=/tmp TEMP=/tmp MONO_WINFORMS_XIM_STYLE=disabled
# the tests run in the users' culture (Mono takes it from LANG); dotnet's own output stays English for the greps below
export LANG=de_DE.UTF-8 DOTNET_CLI_UI_LANGUAGE=en
dotnet build bribeLix.slnx -nologo -v q || exit 1
# the test hosts get a home of their own: Mono's file dialogs keep their last folder in ~/.mono/mwf_config, and a
# user's "Desktop://" there makes the dialog ignore the full path a test types as file name
HOME=$(mktemp -d) || exit 1; export HOME
bestanden=0; fehlgeschlagen=0; rc=0
for klasse in $(grep -l "<Fact>" tests/bribeLix.Tests/*.vb | xargs -n1 basename | sed 's/\.vb$//'); do
  for versuch in 1 2 3; do
    aus=$(timeout -k 30 900 xvfb-run -a -s -noreset dotnet test tests/bribeLix.Tests --no-build --filter "FullyQualifiedName~bribeLix.Tests.$klasse." 2>&1)
    [ $? = 124 ] && aus="Test host process crashed (timeout)"
    echo "$aus" | grep -q "Test host process crashed" || break
    echo "$klasse: test host crashed (try $versuch)"
  done
  echo "$aus" | grep -q "No test matches" && continue
  echo "$aus" | grep -E "^\s*(Passed|Failed)!|\[FAIL\]" | sed "s/^/$klasse: /"
  zeile=$(echo "$aus" | grep -E "^\s*(Passed|Failed)!" | tail -1)
  p=$(echo "$zeile" | sed -n 's/.*Passed: *\([0-9]*\).*/\1/p'); f=$(echo "$zeile" | sed -n 's/.*Failed: *\([0-9]*\).*/\1/p')
  [ -n "$p" ] || { rc=1; echo "$klasse: no result"; echo "$aus" | tail -20; continue; }
  bestanden=$((bestanden + p)); fehlgeschlagen=$((fehlgeschlagen + f))
  [ "$f" = "0" ] || { rc=1; echo "$aus" | grep -A15 "Error Message" | head -60; }
done
echo "$bestanden passed, $fehlgeschlagen failed"
exit $rc

#!/usr/bin/env bash
# Builds the solution and runs every test assembly under Mono with xunit.console; the last line is
# "N passed, N failed". Exits non-zero when the build or any test fails.
set -u
cd "$(dirname "$0")"
dotnet build TesseraSanitaria.slnx -nologo -v q -clp:ErrorsOnly || exit 1
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
. scripts/services.sh
export HOME=$(mktemp -d)   # each run starts with an empty registry (~/.mono) and ZallaFen folder
# The logs the program opens through xdg-open go to a program that does nothing: no editor is left open.
mkdir -p "$HOME/.config" "$HOME/.local/share/applications"
printf '[Desktop Entry]\nType=Application\nName=nulla\nExec=true %%f\n' > "$HOME/.local/share/applications/nulla.desktop"
printf '[Default Applications]\ntext/plain=nulla.desktop\n' > "$HOME/.config/mimeapps.list"
passed=0; failed=0; status=0
for dll in tests/*/bin/Debug/*.Tests.dll; do
  xml=$(mktemp)
  timeout 1800 mono "$runner" "$dll" -parallel none -noshadow -xml "$xml" </dev/null || status=1   # a hung dialog fails the run
  p=$(grep -o 'passed="[0-9]*"' "$xml" | head -1 | tr -dc 0-9); f=$(grep -o 'failed="[0-9]*"' "$xml" | head -1 | tr -dc 0-9)
  [ -n "$p" ] || status=1
  passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0}))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] || status=1
exit $status

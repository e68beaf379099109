#!/usr/bin/env bash
# Installs what is missing (Mono, Xvfb, sqlite3), builds every part (BoulesNet.sln) and runs the tests
# under Mono and Xvfb. Prints the xunit summaries and ends with 'N passed, N failed'.
set -u
cd "$(dirname "$0")"
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
command -v sqlite3 >/dev/null || need+=(sqlite3)
command -v localedef >/dev/null || need+=(locales)
[ -e /usr/lib/mono/4.5/Mono.Data.Sqlite.dll ] || need+=(mono-complete)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null || exit 1
fi
# The program runs in the de-CH culture; the C library needs the locale too, or Mono's Encoding.Default
# (the ANSI code page of the INI files) falls back to US-ASCII.
locale -a 2>/dev/null | grep -qi '^de_CH.utf8$' || localedef -i de_CH -f UTF-8 de_CH.UTF-8 || exit 1
# As on Windows, HKEY_CURRENT_USER\Software exists before the program runs (Mono keeps it as a folder).
mkdir -p "$HOME/.mono/registry/CurrentUser/software"
export MONO_IOMAP=all LANG=${TEST_LANG:-de_CH.UTF-8}
dotnet build BoulesNet.sln -nologo -v q 2>&1 | grep -E "error|Build succeeded|Warn.*\(s\)|Error\(s\)" | sort -u
[ "${PIPESTATUS[0]}" -eq 0 ] || { echo "build failed"; echo "0 passed, 1 failed"; exit 1; }
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  out=$(timeout 1200 xvfb-run -a mono "$runner" "$dll" -noshadow 2>&1)
  echo "$out" | grep -E "\[FAIL\]|Total:" 
  line=$(echo "$out" | grep -E "Total: [0-9]+" | tail -1)
  if [ -z "$line" ]; then echo "$dll: runner gave no summary"; echo "$out" | tail -20; failed=$((failed+1)); continue; fi
  t=$(echo "$line" | sed -E 's/.*Total: ([0-9]+).*/\1/'); e=$(echo "$line" | sed -E 's/.*Errors: ([0-9]+).*/\1/')
  f=$(echo "$line" | sed -E 's/.*Failed: ([0-9]+).*/\1/'); s=$(echo "$line" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]

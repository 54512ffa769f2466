#!/bin/bash
# Builds everything (build.sh installs what is missing), then runs every test assembly under
# Xvfb and prints one closing line "N passed, N failed".
cd "$(dirname "$0")"
./build.sh || { echo "0 passed, 1 failed"; exit 1; }
# Printing goes to CUPS' PDF printer (Mono prints only to an installed printer).
if ! lpstat -d 2>/dev/null | grep -q PDF; then
  (cupsd 2>/dev/null || sudo cupsd) && sleep 1
  lpadmin -p PDF -E -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd && lpadmin -d PDF
fi
XUNIT=$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
export MONO_IOMAP=all
passed=0; failed=0
for t in VelteBex/tests/bin/Debug/net48/VelteBex.Tests.dll \
         BraveNor/tests/bin/Debug/net48/BraveNor.Tests.dll \
         PrjRMonitor/tests/bin/Debug/net48/PrjRMonitor.Tests.dll; do
  out=$(cd "$(dirname "$t")" && timeout 1200 xvfb-run -a mono --debug "$XUNIT" "$(basename "$t")" -noshadow -parallel none 2>&1 | grep -v "^PlaySound: ")
  echo "$out"
  line=$(echo "$out" | grep -E "Total: [0-9]+" | tail -1)
  if [ -z "$line" ]; then failed=$((failed + 1)); continue; fi
  read -r total errors fails skipped <<< "$(echo "$line" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/')"
  failed=$((failed + errors + fails))
  passed=$((passed + total - errors - fails - skipped))
done
echo "$passed passed, $failed failed"
[ "$failed" = 0 ]

#!/usr/bin/env bash
# Builds every project of ScientificComputing.sln and runs every test assembly under Mono.
# Ends with a line of its own: "N passed, N failed". Exits non-zero when the build or a test fails.
set -u
cd "$(dirname "$0")"

need=()
command -v mono >/dev/null || need+=(mono-runtime)
command -v mcs >/dev/null || need+=(mono-devel)
[ -e /usr/lib/mono/4.5/System.Windows.Forms.dll ] || need+=(libmono-system-windows-forms4.0-cil)
command -v Xvfb >/dev/null || need+=(xvfb)
command -v xauth >/dev/null || need+=(xauth)
if [ ${#need[@]} -gt 0 ]; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null || exit 1
fi
export MONO_IOMAP=all

dotnet build ScientificComputing.sln -nologo -v q -clp:ErrorsOnly || { echo "0 passed, 1 failed"; exit 1; }

runner=$(ls "$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0; out=$(mktemp -d)
for proj in $(grep -o 'tests[\\/][^"]*\.[cv][sb]proj' ScientificComputing.sln | tr '\\' '/'); do
  name=$(basename "$proj" | sed 's/\.[cv][sb]proj$//')
  dll=$(dirname "$proj")/bin/Debug/net48/$name.dll
  xvfb-run -a mono "$runner" "$dll" -noshadow -xml "$out/$name.xml"
  if [ -f "$out/$name.xml" ]; then
    p=$(grep -o '<assembly [^>]*' "$out/$name.xml" | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*' | head -1)
    f=$(grep -o '<assembly [^>]*' "$out/$name.xml" | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*' | head -1)
    e=$(grep -o '<assembly [^>]*' "$out/$name.xml" | grep -o ' errors="[0-9]*"' | grep -o '[0-9]*' | head -1)
    passed=$((passed + ${p:-0})); failed=$((failed + ${f:-0} + ${e:-0}))
  else
    failed=$((failed + 1))
  fi
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]

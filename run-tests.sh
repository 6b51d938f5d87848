#!/usr/bin/env bash
# 必要なもの（Mono, Xvfb, 日本語フォント, PostgreSQL 15）を入れ、データベースの代わりを起動し、ビルドしてテストを実行する。
set -euo pipefail
cd "$(dirname "$0")"
need=()
command -v mono >/dev/null || need+=(mono-complete)
command -v xvfb-run >/dev/null || need+=(xvfb xauth)
[ -d /usr/share/fonts/opentype/ipafont-gothic ] || need+=(fonts-ipafont-gothic)
[ -x /usr/lib/postgresql/15/bin/initdb ] || need+=(postgresql-15)
if [ ${#need[@]} -gt 0 ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq "${need[@]}" >/dev/null
fi
bash stubs/db/start.sh
dotnet build tests/MT0580.Tests.vbproj -nologo -v q
out=tests/bin/Debug/net48
runner=$(dirname "$(find ~/.nuget/packages/xunit.runner.console -path '*tools/net48/xunit.console.exe' | head -n 1)")
cp "$runner"/* "$out"/
cd "$out"
set +e
for try in 1 2; do
    MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe MT0580.Tests.dll -parallel none -noshadow 2>&1 | tee /tmp/mt0580-test.log
    rc=${PIPESTATUS[0]}
    # xvfb-run の画面に繋がらなかったときだけもう一度
    grep -q "Could not open display" /tmp/mt0580-test.log || break
done
set -e
sum=$(grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*" /tmp/mt0580-test.log | tail -n 1 || true)
if [ -n "$sum" ]; then
    read -r total errors failed skipped <<<"$(echo "$sum" | grep -o "[0-9]*" | tr '\n' ' ')"
    echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
fi
exit $rc

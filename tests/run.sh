#!/bin/bash
# すべてをビルドし、Xvfb の下で全テストを実行する (最後に "N passed, N failed" を出す)
cd "$(dirname "$0")/.." || exit 1
dotnet build InstallLauncher.sln || exit 1
. stubs/env.sh
out=$(mktemp)
export MONO_REGISTRY_PATH=$(mktemp -d)  # Mono のレジストリ (HKEY_LOCAL_MACHINE) をテストの間だけ一時フォルダーに置く
timeout 1200 xvfb-run -a mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe" \
    tests/bin/Debug/net48/Tests.dll -noshadow 2>&1 | tee "$out"
status=${PIPESTATUS[0]}
awk '/Total:/ { gsub(",", ""); for (i = 1; i < NF; i++) n[$i] = $(i + 1)
      print n["Total:"] - n["Errors:"] - n["Failed:"] - n["Skipped:"] " passed, " n["Errors:"] + n["Failed:"] " failed, " n["Skipped:"] " skipped" }' "$out"
rm -rf "$out" "$MONO_REGISTRY_PATH"
exit $status

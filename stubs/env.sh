# iLauncher と brarivo を Mono で動かす環境 (. stubs/env.sh で読み込む)。
# バックスラッシュのパスをそのまま使い、Windows の cmd.exe・wscript・advapi32.dll・kernel32.dll を
# stubs/ の代替 (stand-ins) に向ける。
STUBS=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
export MONO_IOMAP=all
export ComSpec="$STUBS/shell/cmd.exe"
export PATH="$STUBS/shell:$PATH"
export LD_LIBRARY_PATH="$STUBS/lib${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"

#!/usr/bin/env bash
# ビルドし、テストを Xvfb の下の Mono で実行する。最後の行は "N passed, N failed"。
set -eo pipefail
cd "$(dirname "$0")"
dotnet build VelteRex.Tests.vbproj -nologo -v q -clp:ErrorsOnly
cd bin/Debug/net48
MONO_IOMAP=all xvfb-run -a mono VelteRex.Tests.exe

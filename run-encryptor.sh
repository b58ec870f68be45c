#!/usr/bin/env bash
# Builds Encryptor and starts it under Mono on the current display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build -nologo -v q 001_Encryptor/src/Encryptor.vbproj >/dev/null
MONO_IOMAP=all exec mono 001_Encryptor/src/bin/Debug/net48/Encryptor.exe

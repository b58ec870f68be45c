#!/usr/bin/env bash
# Builds, lays out run/ with requiredFiles/ and starts the installer there, interactive.
set -euo pipefail
cd "$(dirname "$0")"
for project in 001_Encryptor/src/Encryptor.vbproj 002_CAESARInstaller/src/CAESARInstaller.csproj stubs/CAESAR/CAESAR.csproj; do
  dotnet build -nologo -v q "$project" >/dev/null
done
mkdir -p run/requiredFiles
cp 001_Encryptor/src/bin/Debug/net48/Encryptor.exe{,.config,.manifest} stubs/CAESAR/bin/Debug/net48/CAESAR.{exe,exe.config,xml} run/requiredFiles/
cp 002_CAESARInstaller/src/bin/Debug/net48/*.{exe,dll,config} run/
cd run
PATH="$PWD/../stubs/bin:$PATH" MONO_IOMAP=all exec mono CAESARInstaller.exe

#!/usr/bin/env bash
# Builds everything and runs all tests under Mono, with their own registry folder; starts Xvfb
# when there is no display.
set -euo pipefail
cd "$(dirname "$0")"
if [ -z "${DISPLAY:-}" ]; then
  exec xvfb-run -a -s "-screen 0 1024x768x24" "$0" "$@"
fi
for project in stubs/CAESAR/CAESAR.csproj 001_Encryptor/tests/Encryptor.Tests.vbproj 002_CAESARInstaller/tests/CAESARInstaller.Tests.csproj; do
  dotnet build -nologo -v q "$project"
done
registry=$(mktemp -d)
trap 'rm -rf "$registry"' EXIT
export MONO_REGISTRY_PATH="$registry" PATH="$PWD/stubs/bin:$PATH"
mono "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
  001_Encryptor/tests/bin/Debug/net48/Encryptor.Tests.dll \
  002_CAESARInstaller/tests/bin/Debug/net48/CAESARInstaller.Tests.dll


#!/bin/bash
# Installs what is missing, builds the solution and runs the tests under Mono.
set -e
cd "$(dirname "$0")/.."
if ! command -v mono >/dev/null || ! command -v xvfb-run >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb >/dev/null
fi
dotnet build WebCreatorParts.sln -nologo -v q -clp:ErrorsOnly
export MONO_IOMAP=all
xvfb-run -a mono tests/bin/Debug/net48/xunit.console.exe tests/bin/Debug/net48/Tests.dll -noshadow -parallel none "$@"

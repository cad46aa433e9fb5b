#!/usr/bin/env bash
# Builds every part (and the stand-ins); `bash build.sh test` then runs all tests under Mono.
set -euo pipefail
cd "$(dirname "$0")"
make -C stubs/cadhost
make -C stubs/htmlhelp
dotnet build Dravarel.sln
if [ "${1:-}" = test ]; then
  PATH="$PWD/stubs/regedit:$PATH" \
  LD_LIBRARY_PATH="$PWD/stubs/cadhost/bin:$PWD/stubs/htmlhelp/bin${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}" MONO_IOMAP=all \
    xvfb-run -a dotnet test Dravarel.sln --no-build
fi

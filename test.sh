#!/usr/bin/env bash
# Installs and starts what the tests need (setup.sh), then builds the program and runs its tests
# under Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
bash setup.sh
if [ -z "${DISPLAY:-}" ]; then
    Xvfb :97 -screen 0 1280x1024x24 >/dev/null 2>&1 &
    trap 'kill $!' EXIT
    export DISPLAY=:97
    sleep 2
fi
export MONO_IOMAP=all
dotnet test tests/SyslogView.Tests

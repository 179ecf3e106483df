#!/usr/bin/env bash
# Installs what is missing, starts the stand-ins, builds everything and runs all tests.
set -e
. "$(dirname "$0")/stubs/services.sh"
dotnet build "$root/stubs/SmsGateway" -v q -nologo
dotnet build "$root/tests" -v q -nologo
mono "$root/stubs/SmsGateway/bin/Debug/net48/SmsGateway.exe" 8099 "${TMPDIR:-/tmp}/modadconnections-outbox.txt" &
trap "kill $! ${xvfb:-}" EXIT
for i in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/8099) 2>/dev/null && break; sleep 0.2; done
dotnet test "$root/tests" --no-build

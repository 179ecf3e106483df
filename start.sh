#!/usr/bin/env bash
# Builds and starts the example host program: bash start.sh "<form tag>" <user id>
set -e
. "$(dirname "$0")/stubs/services.sh"
dotnet build "$root/example" -v q -nologo
mono "$root/example/bin/Debug/net48/Example.exe" "$@"

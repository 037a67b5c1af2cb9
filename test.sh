#!/usr/bin/env bash
# Builds the site and the tests, starts the site with its services on fresh sample data, and runs the tests.
set -euo pipefail
root=$(cd "$(dirname "$0")" && pwd)
dotnet build "$root/tests/AppTests.vbproj" -nologo -v quiet
"$root/start.sh" --reset
dotnet test "$root/tests/AppTests.vbproj" --no-build -nologo

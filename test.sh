#!/usr/bin/env bash
# Builds everything, starts the database and both sites (start.sh), then runs the tests against them.
set -euo pipefail
ROOT="$(cd "$(dirname "$0")" && pwd)"
bash "$ROOT/start.sh"
dotnet test "$ROOT/tests/CYDAFEN.Tests/CYDAFEN.Tests.vbproj" -nologo

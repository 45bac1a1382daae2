#!/usr/bin/env bash
# Builds and serves the page (scripts/start.sh), then runs the tests. The tests reset the database.
set -euo pipefail
cd "$(dirname "$0")/.."
bash scripts/start.sh
dotnet test tests/Tests.vbproj -nologo

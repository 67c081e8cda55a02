#!/usr/bin/env bash
# Installs, builds and starts what the tests need (scripts/start.sh), then runs the tests.
set -e
cd "$(dirname "$0")/.."
bash scripts/start.sh
dotnet test tests/sammcomponentes.tests.vbproj

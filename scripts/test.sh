#!/bin/bash
# On a clean checkout: installs what is missing, loads the database, builds, starts the site and
# runs the tests.
set -e
cd "$(dirname "$0")/.."
scripts/setup.sh
scripts/start.sh
export MONO_IOMAP=all
dotnet test tests/App.Tests/App.Tests.vbproj

#!/usr/bin/env bash
# Builds everything and runs every test, under Mono and Xvfb, against PostgreSQL and the stand-ins.
set -euo pipefail
cd "$(dirname "$0")"
bash scripts/setup.sh
# -noreset: the test host's first X connection closes at once; Xvfb resetting then may refuse Mono's.
xvfb-run -a -s "-screen 0 1024x768x24 -noreset" dotnet test tests

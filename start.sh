#!/usr/bin/env bash
# Starts MT2451: PostgreSQL started, database made with the sample data of stubs/, program built and
# run with mono (under Xvfb when there is no display).
set -e
cd "$(dirname "$0")"
bash db/setup.sh sample
dotnet build src/MT2451.vbproj -nologo -v q
cd src/bin/Debug/net48
if [ -n "$DISPLAY" ]; then MONO_IOMAP=all exec mono MT2451.exe; else MONO_IOMAP=all exec xvfb-run -a -s "-screen 0 1280x1024x24" mono MT2451.exe; fi

#!/usr/bin/env bash
# Starts the program as a user would: the installer's stand-in writes the registry values the
# program checks at start, then the program runs under Mono from the working folder run/, where
# it writes config_F1.xml and its logs.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build src/Acquisition.vbproj -v q -nologo -clp:ErrorsOnly
dotnet build stubs/Installer/Installer.vbproj -v q -nologo -clp:ErrorsOnly
mkdir -p run && cd run
mono ../stubs/Installer/bin/Debug/net48/Installer.exe
MONO_IOMAP=all exec mono ../src/bin/Debug/net48/Acquisition.exe

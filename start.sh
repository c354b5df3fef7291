#!/usr/bin/env bash
# Builds WebInstall and starts it on this display with the stand-ins, in the work folder work/.
set -e
cd "$(dirname "$0")"
dotnet build src
mkdir -p work
cp -r stubs/update-server/www work/
(cd stubs/package && python3 -m zipfile -c ../../work/www/AUpdates/MeinTES/Install/MeinTES_Install.zip *)
stubs/update-server/run work mono "$PWD/src/bin/Debug/net48/WebInstall.exe"

#!/bin/bash
# Starts the program on a fresh stand-in BlackBox stick, against the stand-in upgrade server.
set -e
cd "$(dirname "$0")/.."
exe=$PWD/src/bin/Debug/net48/BlackBoxEvoOldUpgrade.exe
dotnet build src -nologo -v q
source stubs/ftpserver.sh
trap 'kill $ftp_pid $xvfb_pid 2>/dev/null' EXIT
# The stand-in stick in drive F: (see README.md): F:\BlackBox\PWLM.prc and F:\Upgrade as file names.
stick=$PWD/run/stick
rm -rf "$stick"; mkdir -p "$stick/F:\Upgrade"
echo "old upgrade" > "$stick/F:\Upgrade/old.txt"
echo "BlackBox configuration" > "$stick/F:\BlackBox\PWLM.prc"
echo "Stand-in BlackBox stick (drive F:): $stick"
sed -i 's|<value>.*</value>|<value>127.0.0.1</value>|' "$exe.config"
if [ -z "$DISPLAY" ]; then
    Xvfb :99 -screen 0 1024x768x24 & xvfb_pid=$!
    export DISPLAY=:99
    echo "No DISPLAY was set: started Xvfb on :99"
    sleep 1
fi
cd "$stick" && mono "$exe"

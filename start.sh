#!/usr/bin/env bash
# Builds the updater and starts it in its build folder, which stands for the UHYDRO32 folder,
# against the stand-in update server of stubs/update-server (port $PORT, 8731 if unset).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src -nologo -v q
port=${PORT:-8731}
python3 stubs/update-server/serve.py "$port" &
trap 'kill $!' EXIT
cd src/bin/Debug/net48
# UPDSERVER is written with the kernel32 stand-in, as the program writes its INI.
python3 -c "import ctypes, sys; ctypes.CDLL('./libkernel32.so').WritePrivateProfileStringA(b'OnlineUpdate', b'UPDSERVER', sys.argv[1].encode(), b'UHYDRO32.INI')" "http://127.0.0.1:$port/"
if [ -n "${DISPLAY:-}" ]; then mono UHYDRO32Updater.exe; else xvfb-run -a mono UHYDRO32Updater.exe; fi

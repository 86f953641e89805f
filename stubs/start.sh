#!/usr/bin/env bash
# Starts GFInstaller as a user would, with its stand-ins: the outside servers (Servers.exe, on
# 127.0.0.1:PORT, reached through http_proxy) and the browser engine (mono-webkit.dll, chosen with
# MONO_BROWSER_ENGINE and found through MONO_PATH). Needs an X display.
set -e
cd "$(dirname "$0")/.."
dotnet build --nologo -v q
port=${PORT:-8765}
mono stubs/Servers/bin/Debug/net48/Servers.exe "$port" stubs/countries.txt stubs/downloads &
trap "kill $!" EXIT
http_proxy=http://127.0.0.1:$port MONO_BROWSER_ENGINE=webkit MONO_PATH="$PWD/stubs/MonoWebKit/bin/Debug/net48" \
  mono src/bin/Debug/net48/GFInstaller.exe

#!/usr/bin/env bash
# Builds ShortcutMan.G and starts it on the current X display, with the stand-ins from stubs/:
# the update site behind http_proxy and the registry's Run key (see README.md).
set -e
cd "$(dirname "$0")"
dotnet build src/ShortcutManG.vbproj
dotnet build stubs/UpdateSite/UpdateSite.vbproj
# Mono's registry stands in for Windows' and lacks the Run key that every Windows has.
mkdir -p /etc/mono/registry/LocalMachine/software/microsoft/windows/currentversion/run
port=${SMG_SITE_PORT:-8731}
mono stubs/UpdateSite/bin/Debug/net48/UpdateSite.exe "$port" "${SMG_SITE:-stubs/UpdateSite/site}" &
trap "kill $!" EXIT
cd src/bin/Debug/net48
http_proxy=http://127.0.0.1:$port MONO_IOMAP=all mono ShortcutMan.G.exe

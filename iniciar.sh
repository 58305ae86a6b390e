#!/usr/bin/env bash
# Builds and starts EnviadorXML under Mono, with the web service stand-in (stubs/ServicosWs) behind
# http_proxy and the registry keys of stubs/registro.sh. PORTA_SERVICOS sets the stand-in's port.
set -eu
cd "$(dirname "$0")"
dotnet build src/EnviadorXML.vbproj -nologo -v q
dotnet build stubs/ServicosWs/ServicosWs.vbproj -nologo -v q
bash stubs/registro.sh
porta=${PORTA_SERVICOS:-8765}
mono stubs/ServicosWs/bin/Debug/net48/ServicosWs.exe "$porta" &
servicos=$!
trap 'kill $servicos 2>/dev/null' EXIT
until (exec 3<>"/dev/tcp/127.0.0.1/$porta") 2>/dev/null; do sleep 0.2; done
export MONO_IOMAP=all http_proxy="http://127.0.0.1:$porta" FONTCONFIG_FILE="$PWD/stubs/fontes.conf"
if [ -n "${DISPLAY:-}" ]; then
  mono src/bin/Debug/net48/EnviadorXML.exe
else
  xvfb-run -a mono src/bin/Debug/net48/EnviadorXML.exe
fi

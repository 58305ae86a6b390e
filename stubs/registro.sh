#!/usr/bin/env bash
# Stand-in for what the Windows registry holds on a desktop: creates, when missing, the two keys the
# program opens (HKCU ...\CurrentVersion\Run and HKLM ...\NET Framework Setup\NDP\v4) in Mono's own
# registry, which keeps each key as a folder.
set -eu
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
ndp="/etc/mono/registry/LocalMachine/software/microsoft/net framework setup/ndp/v4"
[ -d "$ndp" ] || mkdir -p "$ndp"

#!/usr/bin/env bash
# Starts the installer as a user would, on the X display in DISPLAY (such as an Xvfb), with the
# stand-ins from stubs/: netsh and regsvr32 on PATH, the skin site on port 80, and a Mono registry
# that holds .NET Framework 3.5 and 4.0 as Windows records them (unless MONO_REGISTRY_PATH is set).
# Needs mono-complete and the .NET SDK.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src/VirtualInstaller.vbproj" -nologo -v q
dotnet build "$here/stubs/SkinSite/SkinSite.vbproj" -nologo -v q
export MONO_IOMAP=all PATH="$here/stubs:$PATH"
if [ -z "${MONO_REGISTRY_PATH:-}" ]; then
  export MONO_REGISTRY_PATH=/tmp/virtual-setup-registry
  mkdir -p "$MONO_REGISTRY_PATH/LocalMachine/software/microsoft/net framework setup/ndp/"{v3.5,v4.0}
fi
mkdir -p "$HOME/Desktop"
mono "$here/stubs/SkinSite/bin/Debug/net48/SkinSite.exe" 80 &
site=$!
trap 'kill $site 2>/dev/null' EXIT
mono "$here/src/bin/Debug/net48/VirtualInstaller.exe"

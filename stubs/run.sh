#!/usr/bin/env bash
# Starts PixUploader under Mono with the stand-ins of stubs/ (see README.md). Arguments go to the program.
set -e
here=$(cd "$(dirname "$0")" && pwd)
root=$(dirname "$here")
export PIX_TMP=${PIX_TMP:-/tmp/pixuploader}
mkdir -p "$PIX_TMP"
dotnet build -nologo -v q "$root/src/PixUploader.vbproj" > "$PIX_TMP/build.log" || { cat "$PIX_TMP/build.log"; exit 1; }
# Mono's registry starts without the keys that Windows always holds.
export MONO_REGISTRY_PATH=$PIX_TMP/registry
mkdir -p "$MONO_REGISTRY_PATH/ClassesRoot/*/shell" "$MONO_REGISTRY_PATH/ClassesRoot/SystemFileAssociations/image/shell"
export MONO_IOMAP=all
exec mono "$root/src/bin/Debug/net48/PixUploader.exe" "$@"

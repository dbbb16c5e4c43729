#!/usr/bin/env bash
# Starts PixUploader under Mono with the stand-ins of stubs/ (see README.md). Arguments go to the program.
set -e
here=$(cd "$(dirname "$0")" && pwd)
root=$(dirname "$here")
export PIX_TMP=${PIX_TMP:-/tmp/pixuploader}
port=${PIX_HOSTS_PORT:-8765}
mkdir -p "$PIX_TMP"
for project in "$root/src/PixUploader.vbproj" "$here/ImageHosts/ImageHosts.vbproj"; do
  dotnet build -nologo -v q "$project" > "$PIX_TMP/build.log" || { cat "$PIX_TMP/build.log"; exit 1; }
done
# The image-host stand-in, once for all launches; the program reaches it as its proxy.
if ! (echo > "/dev/tcp/127.0.0.1/$port") 2>/dev/null; then
  nohup mono "$here/ImageHosts/bin/Debug/net48/ImageHosts.exe" "$port" demo secret "$PIX_TMP/hosts" > "$PIX_TMP/hosts.log" 2>&1 &
  for i in $(seq 50); do (echo > "/dev/tcp/127.0.0.1/$port") 2>/dev/null && break; sleep 0.2; done
fi
export http_proxy=http://127.0.0.1:$port
export PATH=$here/browser:$PATH
# Mono's registry starts without the keys that Windows always holds.
export MONO_REGISTRY_PATH=$PIX_TMP/registry
mkdir -p "$MONO_REGISTRY_PATH/ClassesRoot/*/shell" "$MONO_REGISTRY_PATH/ClassesRoot/systemfileassociations/image/shell"
export MONO_IOMAP=all
exec mono "$root/src/bin/Debug/net48/PixUploader.exe" "$@"

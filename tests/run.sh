#!/usr/bin/env bash
# Builds and runs the tests under Mono and Xvfb, in a home, registry and temp folder of their own.
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
dotnet build -nologo -v q "$root/tests/PixUploader.Tests/PixUploader.Tests.vbproj"
runner=$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe
export HOME=$(mktemp -d)
export PIX_TMP=$HOME/pix MONO_REGISTRY_PATH=$HOME/registry MONO_IOMAP=all PATH=$root/stubs/browser:$PATH
mkdir -p "$PIX_TMP" "$MONO_REGISTRY_PATH/ClassesRoot/*/shell" "$MONO_REGISTRY_PATH/ClassesRoot/systemfileassociations/image/shell"
cd "$root/tests/PixUploader.Tests/bin/Debug/net48"
xvfb-run -a mono "$runner" PixUploader.Tests.dll -parallel none "$@"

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
# Forms left to Mono's finalizers can throw as the runner exits, so the results file, not the exit code, decides.
# openbox is the window manager: without one, no window is ever minimized.
timeout 1800 xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" sh -c 'openbox > /dev/null 2>&1 & exec mono "$@"' mono \
  "$runner" PixUploader.Tests.dll -parallel none -noappdomain -xml "$HOME/results.xml" "$@" || true
result=$(grep -o '<assembly [^>]*>' "$HOME/results.xml" 2>/dev/null) || { echo "no test results"; exit 1; }
passed=$(echo "$result" | sed 's/.* passed="\([0-9]*\)".*/\1/')
failed=$(echo "$result" | sed 's/.* failed="\([0-9]*\)".*/\1/')
echo "$passed passed, $failed failed"
[ "$failed" = 0 ] && [ "$passed" -gt 0 ]

#!/usr/bin/env bash
# Starts WebStub, the stand-in for the sites the program calls (for machines without internet),
# on 127.0.0.1:${STUB_PORT:-8118}, then runs the program with http_proxy/https_proxy pointing at
# it, and ends the stand-in when the program exits.
set -euo pipefail
stubs="$(cd "$(dirname "$0")" && pwd)"
port="${STUB_PORT:-8118}"
exe="$stubs/WebStub/bin/Debug/net48/WebStub.exe"

bash "$stubs/cert.sh"
[ -f "$exe" ] || dotnet build "$stubs/WebStub/WebStub.vbproj" -nologo -v q
mono "$exe" "$port" "$stubs" &
trap "kill $! 2>/dev/null || true" EXIT
until (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; do sleep 0.1; done

cd "$stubs/.."
http_proxy="http://127.0.0.1:$port" https_proxy="http://127.0.0.1:$port" MONO_IOMAP=all \
  mono src/bin/Debug/net48/BraveLin.exe "$@"

#!/usr/bin/env bash
# Starts WebStub, the stand-in for the sites the program calls (for machines without internet),
# on 127.0.0.1:${STUB_PORT:-8118}, then runs the program with http_proxy/https_proxy pointing at
# it, and ends the stand-in when the program exits.
#   bash stubs/start.sh [program args...]
#   STUB_PORT=9000 STUB_PROGRAM=path/to/Other.exe bash stubs/start.sh
set -euo pipefail
stubs="$(cd "$(dirname "$0")" && pwd)"
root="$(dirname "$stubs")"
port="${STUB_PORT:-8118}"
program="${STUB_PROGRAM:-src/bin/Debug/net48/BraveLin.exe}"
exe="$stubs/WebStub/bin/Debug/net48/WebStub.exe"

bash "$stubs/cert.sh"
[ -f "$exe" ] || dotnet build "$stubs/WebStub/WebStub.vbproj" -nologo -v q

if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then
  echo "start.sh: 127.0.0.1:$port is already in use (set STUB_PORT)" >&2; exit 1
fi
mono "$exe" "$port" "$stubs" &
stub=$!
trap 'kill "$stub" 2>/dev/null || true' EXIT

listening=no
for _ in $(seq 1 100); do
  if (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then listening=yes; break; fi
  kill -0 "$stub" 2>/dev/null || break
  sleep 0.1
done
[ "$listening" = yes ] || { echo "start.sh: the stand-in is not listening on 127.0.0.1:$port" >&2; exit 1; }

cd "$root"
status=0
http_proxy="http://127.0.0.1:$port" https_proxy="http://127.0.0.1:$port" MONO_IOMAP=all \
  mono "$program" "$@" || status=$?
exit "$status"

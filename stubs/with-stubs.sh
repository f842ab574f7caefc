#!/usr/bin/env bash
# Stand-in start: runs CMD [ARGS...] with the stand-in web sites of stubs/server.py.
# Starts the proxy (STUB_PORT, default 8888, or a free port when 8888 is taken and STUB_PORT is unset),
# trusts its CA in a throw-away Mono store (HOME=$tmp cert-sync --user), exports http_proxy/https_proxy
# and HOME=$tmp for CMD, stops the proxy afterwards and returns CMD's exit code.
set -u
here="$(cd "$(dirname "$0")" && pwd)"
tmp="$(mktemp -d)"
port="${STUB_PORT:-8888}"
if [ -z "${STUB_PORT:-}" ] && (exec 3<>/dev/tcp/127.0.0.1/8888) 2>/dev/null; then port=0; fi
# NuGet's folder is resolved from the old HOME, so tools under it are still found.
export NUGET_PACKAGES="${NUGET_PACKAGES:-$HOME/.nuget/packages}"
STUB_DIR="$tmp" STUB_PORT="$port" python3 "$here/server.py" >"$tmp/server.log" 2>&1 &
pid=$!
trap 'kill $pid 2>/dev/null; wait $pid 2>/dev/null; rm -rf "$tmp"' EXIT
trap 'exit 143' INT TERM
for _ in $(seq 100); do [ -s "$tmp/port" ] || ! kill -0 $pid 2>/dev/null && break; sleep 0.1; done
if [ ! -s "$tmp/port" ]; then cat "$tmp/server.log" >&2; exit 1; fi
HOME="$tmp" cert-sync --quiet --user "$tmp/ca.crt" >/dev/null
export STUB_PORT="$(cat "$tmp/port")" HOME="$tmp"
export http_proxy="http://127.0.0.1:$STUB_PORT" https_proxy="http://127.0.0.1:$STUB_PORT"
export HTTP_PROXY="$http_proxy" HTTPS_PROXY="$https_proxy" no_proxy= NO_PROXY=
"$@"

#!/usr/bin/env bash
# ./run.sh start   builds and starts the viewer
# ./run.sh test    builds and runs the tests under xvfb-run
# Either way the tile server stand-in (stubs/TileServer) runs on 127.0.0.1:${TILE_PORT:-18080} and
# http_proxy points Mono's web requests at it; it is stopped when the viewer or the tests end.
set -euo pipefail
cd "$(dirname "$0")"
port=${TILE_PORT:-18080}
build() { dotnet build "$1" -nologo -v q -clp:ErrorsOnly; }

build stubs/TileServer/TileServer.vbproj
if [ "${1:-}" = test ]; then
  build tests/ColRowNum.Tests/ColRowNum.Tests.vbproj
  log=tests/ColRowNum.Tests/bin/tile-server.log
else
  build src/ColRowNum.vbproj
  log=/dev/stdout
fi

mono stubs/TileServer/bin/Debug/net48/TileServer.exe "$port" > "$log" &
server=$!
trap 'kill $server 2>/dev/null' EXIT
for _ in $(seq 100); do (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null && break; sleep 0.1; done
export http_proxy=http://127.0.0.1:$port
unset HTTP_PROXY no_proxy NO_PROXY

if [ "${1:-}" = test ]; then
  # The runner sits beside the tests, so the program's folder (the entry assembly's) holds info.txt and ept.jpg.
  out=tests/ColRowNum.Tests/bin/Debug/net48
  cp "$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')"/xunit.runner.console/2.9.3/tools/net48/{xunit.console.exe*,xunit.runner.*} $out/
  rm -f $out/results.xml
  # Now and then Mono's timer thread throws while the runtime exits, after every result is written,
  # and the exit code turns 1; the results file, written only at the end of a run, decides then.
  xvfb-run -a mono $out/xunit.console.exe $out/ColRowNum.Tests.dll -parallel none -appdomains denied \
    -xml $out/results.xml "${@:2}" || grep -q '<assembly .* failed="0" .* errors="0"' $out/results.xml
else
  mono src/bin/Debug/net48/ColRowNum.exe
fi

#!/usr/bin/env bash
# Stand-in SP40 board and serial link, for machines without the board (not the real device).
#   bash stubs/board.sh start [board options]   builds what it needs, starts a socat pair of
#       pseudo-terminals and the stand-in board (SP40Board/Board.vb) on one end, and prints the
#       other end's name: the port the program opens. Options go to the board (see Board.vb).
#   bash stubs/board.sh stop                    stops the board and the link.
#   bash stubs/board.sh build                   only builds the board and the ioctl library.
# Both Mono programs need LD_PRELOAD=stubs/bin/libptyioctl.so (ptyioctl.c) to open a pty.
set -e
here=$(cd "$(dirname "$0")" && pwd)
out=$here/bin
run=${SP40_RUN:-/tmp/sp40}
verb=${1:-start}
shift || true
stop_all() {
    for p in board socat; do
        if [ -f "$run/$p.pid" ]; then kill "$(cat "$run/$p.pid")" 2>/dev/null || true; rm -f "$run/$p.pid"; fi
    done
}
if [ "$verb" = stop ]; then stop_all; exit 0; fi

mkdir -p "$out" "$run"
if [ ! -f "$out/libptyioctl.so" ] || [ "$here/ptyioctl.c" -nt "$out/libptyioctl.so" ]; then
    gcc -shared -fPIC -O2 -o "$out/libptyioctl.so" "$here/ptyioctl.c" -ldl
fi
if [ ! -f "$out/board/SP40Board.exe" ] || [ "$here/SP40Board/Board.vb" -nt "$out/board/SP40Board.exe" ]; then
    dotnet build "$here/SP40Board/SP40Board.vbproj" -nologo -v q -o "$out/board" >&2
fi
[ "$verb" = build ] && exit 0

stop_all
rm -f "$run/USART1" "$run/board"
setsid socat pty,raw,echo=0,link="$run/USART1" pty,raw,echo=0,link="$run/board" </dev/null >"$run/socat.log" 2>&1 &
echo $! >"$run/socat.pid"
for _ in $(seq 50); do [ -e "$run/board" ] && [ -e "$run/USART1" ] && break; sleep 0.1; done
LD_PRELOAD="$out/libptyioctl.so" setsid mono "$out/board/SP40Board.exe" "$run/board" "$@" </dev/null >"$run/board.log" 2>&1 &
echo $! >"$run/board.pid"
for _ in $(seq 100); do grep -q serving "$run/board.log" && break; sleep 0.1; done
grep -q serving "$run/board.log" || { cat "$run/board.log" >&2; exit 1; }
echo "$run/USART1"

# Sourced by test.sh and start.sh: a display (Xvfb :99 unless DISPLAY already answers) and the
# stand-in servers on 127.0.0.1:8765, each started only when not already running.
export MONO_IOMAP=all
export LANG=it_IT.UTF-8   # the program reads and writes dates and numbers as an Italian system does
export TEMP="${TEMP:-${TMPDIR:-/tmp}}"   # the program unzips and writes its XML under %TEMP%
if [ -z "${DISPLAY:-}" ] || ! xdpyinfo >/dev/null 2>&1; then
  export DISPLAY=:99
  if ! xdpyinfo >/dev/null 2>&1; then
    (Xvfb :99 -screen 0 1280x1024x24 -nolisten tcp -noreset >/dev/null 2>&1 &)
    for _ in $(seq 50); do xdpyinfo >/dev/null 2>&1 && break; sleep 0.1; done
  fi
fi
if ! (exec 3<>/dev/tcp/127.0.0.1/8765) 2>/dev/null; then
  (nohup mono "$(dirname "${BASH_SOURCE[0]}")/../stubs/Servers/bin/Debug/StandInServers.exe" 8765 >/tmp/standin-servers.log 2>&1 &)
  for _ in $(seq 100); do (exec 3<>/dev/tcp/127.0.0.1/8765) 2>/dev/null && break; sleep 0.1; done
fi

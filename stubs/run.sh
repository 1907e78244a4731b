#!/usr/bin/env bash
# Runs a command (the program, or the tests) on a stand-in network: two network namespaces joined by
# a veth pair, the command in one ("pc") and the unit stand-in (stubs/VertexUnit) in the other ("unit").
# The program's broadcasts reach the stand-in and nothing else. Starts Xvfb when no display is set.
#   usage: stubs/run.sh COMMAND [ARGS...]      e.g. stubs/run.sh mono DraviVia/src/bin/Debug/net48/DraviVia.exe
set -u
here=$(cd "$(dirname "$0")" && pwd)
id=$$
pc=vctpc$id; unit=vctunit$id
cleanup() {
  [ -n "${unitpid:-}" ] && kill "$unitpid" 2>/dev/null
  [ -n "${xvfbpid:-}" ] && kill "$xvfbpid" 2>/dev/null
  [ -n "${sitepid:-}" ] && kill "$sitepid" 2>/dev/null
  ip netns del "$pc" 2>/dev/null; ip netns del "$unit" 2>/dev/null
}
trap cleanup EXIT
ip netns add "$pc"; ip netns add "$unit"
ip link add "p$id" type veth peer name "u$id"
ip link set "p$id" netns "$pc"; ip link set "u$id" netns "$unit"
ip -n "$pc" addr add 192.168.50.10/24 dev "p$id"
ip -n "$unit" addr add 192.168.50.2/24 dev "u$id"
ip -n "$unit" addr add 172.16.16.2/24 dev "u$id"
for ns in "$pc" "$unit"; do ip -n "$ns" link set lo up; done
ip -n "$pc" link set "p$id" up; ip -n "$unit" link set "u$id" up
ip -n "$pc" route add default via 192.168.50.2
ip -n "$unit" route add default via 192.168.50.10
# The unit answers to the broadcast address, so the pc never learns its gateway's MAC as a PC on a real
# network does: its ARP table is given the entry (the unit namespace's own MAC).
ip -n "$pc" neigh replace 192.168.50.2 lladdr "$(ip -n "$unit" -o link show "u$id" | sed 's#.*link/ether \([^ ]*\).*#\1#')" dev "p$id"
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:$((90 + id % 400))
  Xvfb "$DISPLAY" -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 & xvfbpid=$!
  sleep 1
fi
# --- Serial ports (stand-ins) ---------------------------------------------------------------------
# Two pseudo-terminals (socat) stand in for COM ports. The command sees them as /dev/ttyS0, answered
# as the unit answers (stubs/bin/vertex-serial; each line written to $VCT_SERIAL_LINES goes out on it),
# and /dev/ttyS1, a loopback plug. Only the command sees them: it gets an overlay on /dev in its own
# mount namespace, which also hides this machine's real /dev/ttyS0. Mono's SerialPort fails setting
# DTR/RTS on a pseudo-terminal, so MONO_CONFIG maps that call (set_signal) to one that returns 0.
ser=$(mktemp -d /tmp/vctserial.XXXXXX); mkdir "$ser/old" "$ser/up" "$ser/work"; mkfifo "$ser/lines"
socat pty,rawer,link="$ser/unit" EXEC:"$here/bin/vertex-serial $ser/lines" & serpids=$!
socat pty,rawer,link="$ser/loop" PIPE & serpids="$serpids $!"
sed 's#<dllmap dll="MonoPosixHelper" [^>]*/>#&<dllmap dll="MonoPosixHelper"><dllentry dll="libMonoPosixHelper.so" name="set_signal" target="Mono_Posix_Stdlib_EXIT_SUCCESS"/></dllmap>#' /etc/mono/config >"$ser/config"
export VCT_SERIAL_LINES="$ser/lines" MONO_CONFIG="$ser/config"
serialdev="mount --rbind /dev $ser/old && mount -t overlay overlay -o lowerdir=$ser/old,upperdir=$ser/up,workdir=$ser/work /dev &&
  mount --rbind $ser/old/pts /dev/pts && mount --rbind $ser/old/shm /dev/shm && ln -sf $ser/unit /dev/ttyS0 && ln -s $ser/loop /dev/ttyS1"
# --- Update site (stand-in) -----------------------------------------------------------------------
# stubs/update-site answers HTTP on port 80 of the unit's namespace, serving the folder $VCT_UPDATE_SITE
# whose version.txt holds the latest version (by default the program's own, from App.vbproj). The
# command's /etc/hosts (a copy, in its mount namespace) names that address vct.fenmemex.
mkdir "$ser/site"; sed -n 's#.*<Version>\(.*\)</Version>.*#\1#p' "$here/../DraviVia/src/App.vbproj" >"$ser/site/version.txt"
ip netns exec "$unit" socat TCP-LISTEN:80,fork,reuseaddr EXEC:"$here/update-site $ser/site" & sitepid=$!
export VCT_UPDATE_SITE="$ser/site" VCT_UPDATE_SITE_PID=$sitepid
{ cat /etc/hosts; echo "192.168.50.2 vct.fenmemex"; } >"$ser/hosts"
serialdev="$serialdev && mount --bind $ser/hosts /etc/hosts"
trap 'cleanup; kill $serpids 2>/dev/null; rmdir "$ser/old" && rm -rf "$ser"' EXIT
# ---------------------------------------------------------------------------------------------------
export MONO_IOMAP=all PATH="$here/bin:$PATH"
unitexe="$here/VertexUnit/bin/Debug/net48/VertexUnit.exe"
if [ -f "$unitexe" ]; then
  ip netns exec "$unit" mono "$unitexe" & unitpid=$!
fi
ip netns exec "$pc" sh -c "$serialdev"' && exec "$@"' sh "$@"

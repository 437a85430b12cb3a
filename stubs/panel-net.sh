#!/usr/bin/env bash
# Test network for TelmeBex (no real panel here): two network namespaces joined by a veth pair, one
# for this PC and one for the ARVIGOnano panel stand-in (stubs/Panel). Broadcasts and port 23 stay
# inside them. Starts the stand-in in its namespace, runs the given command in the PC namespace and
# cleans up after. Run as root.
#   stubs/panel-net.sh [--second-adapter] [--no-panel] [--panel-log FILE] [-- stand-in options] -- command [args]
# --no-panel starts no stand-in.
# --second-adapter gives the PC a second address in another range (10.77.0.1).
# Stand-in options: --mac, --firmware, --dsp, --dsp-port, --settings (see stubs/Panel/Panel.vb).
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
PC=tbx-pc
PANEL=tbx-panel
PC_IP=10.23.5.1
SECOND_IP=10.77.0.1
PANEL_IP=10.23.5.77
PANEL_LOG=/tmp/tbx-panel.log
second=0
panel=1
panel_args=()
while [ $# -gt 0 ]; do
  case "$1" in
    --second-adapter) second=1; shift ;;
    --no-panel) panel=0; shift ;;
    --panel-log) PANEL_LOG=$2; shift 2 ;;
    --) shift
        # stand-in options come first when a second "--" follows
        if printf '%s\n' "$@" | grep -qx -- '--'; then
          while [ "$1" != "--" ]; do panel_args+=("$1"); shift; done
          shift
        fi
        break ;;
    *) break ;;
  esac
done
[ $# -gt 0 ] || { echo "usage: $0 [--second-adapter] [--panel-log FILE] [-- stand-in options] -- command [args]" >&2; exit 2; }

cleanup() {
  [ -n "${panel_pid:-}" ] && kill "$panel_pid" 2>/dev/null || true
  ip netns pids $PANEL 2>/dev/null | xargs -r kill 2>/dev/null || true
  ip netns del $PC 2>/dev/null || true
  ip netns del $PANEL 2>/dev/null || true
  rm -rf /etc/netns/$PC
}
cleanup
trap cleanup EXIT

ip netns add $PC
ip netns add $PANEL
ip link add tbx0 netns $PC type veth peer name tbx1 netns $PANEL
ip -n $PC addr add $PC_IP/24 dev tbx0
[ $second = 1 ] && ip -n $PC addr add $SECOND_IP/24 dev tbx0
ip -n $PANEL addr add $PANEL_IP/24 dev tbx1
for ns in $PC $PANEL; do
  ip -n $ns link set lo up
done
ip -n $PC link set tbx0 up
ip -n $PANEL link set tbx1 up
# on-link default routes: every address (and 255.255.255.255) is reached on the veth pair, nothing else
ip -n $PC route add default dev tbx0
ip -n $PANEL route add default dev tbx1

mkdir -p /etc/netns/$PC
{
  echo "127.0.0.1 localhost"
  echo "$PC_IP $(hostname)"
  [ $second = 1 ] && echo "$SECOND_IP $(hostname)"
} > /etc/netns/$PC/hosts

if [ $panel = 1 ]; then
  panel_exe=$(ls "$here"/Panel/bin/*/net48/Panel.exe | head -n 1)
  ip netns exec $PANEL mono "$panel_exe" --ip $PANEL_IP --prefix 24 --dev tbx1 ${panel_args[@]+"${panel_args[@]}"} > "$PANEL_LOG" 2>&1 &
  panel_pid=$!
  sleep 1
fi

set +e
ip netns exec $PC env PANEL_LOG="$PANEL_LOG" "$@"
rc=$?
exit $rc

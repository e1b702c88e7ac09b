#!/usr/bin/env bash
# Starts the DALI controller stand-in (Program.cs) in its own network namespace, since
# BMDALIManager (001) binds UDP port 1235 on this machine itself. The controllers' addresses,
# 10.235.1.0/24, are routed into the namespace through a veth pair, and 10.235.1.255 reaches every
# controller: point 001's BroadcastAddress setting at it. Needs root and the built stand-in.
# Usage: stubs/Controller/netns.sh [STATEFILE]   (default: controllers.txt beside this script)
set -euo pipefail
here="$(cd "$(dirname "$0")" && pwd)"
ns=dalictl
if ! ip netns list | grep -qw "$ns"; then
  ip netns add "$ns"
  ip link add dalictl0 type veth peer name dalictl1 netns "$ns"
  ip addr add 10.235.0.1/30 dev dalictl0
  ip link set dalictl0 up
  ip route add 10.235.1.0/24 via 10.235.0.2
  ip -n "$ns" addr add 10.235.0.2/30 dev dalictl1
  ip -n "$ns" link set dalictl1 up
  ip -n "$ns" link set lo up
  ip -n "$ns" route add default via 10.235.0.1
  # Every address of the controllers' network is local in the namespace.
  ip -n "$ns" route add local 10.235.1.0/24 dev lo
fi
exec ip netns exec "$ns" mono "$here/bin/Debug/Controller.exe" "${1:-$here/controllers.txt}" 10.235.1.255

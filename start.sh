#!/usr/bin/env bash
# Starts one of the programs from the install folder under Mono: ./start.sh editor|manager|regist [file]
# The stand-in site is started first when it is not running yet, and the stand-in browser is pointed at it.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
case "${1:-}" in
  editor) exe=AuctionMagic.exe ;;
  manager) exe=AuctionMagicManager.exe ;;
  regist) exe=Regist.exe ;;
  *) echo "usage: $0 editor|manager|regist [file]" >&2; exit 2 ;;
esac
shift
port=${AUCTION_SITE_PORT:-18080}
export AUCTION_SITE=http://127.0.0.1:$port/
if ! (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null; then
  nohup mono "$here/install/AuctionSite.exe" --port "$port" --user "${AUCTION_SITE_USER:-seller}" \
    --password "${AUCTION_SITE_PASSWORD:-secret}" ${AUCTION_SITE_DATA:+--data "$AUCTION_SITE_DATA"} \
    >"$here/install/AuctionSite.log" 2>&1 &
  for _ in $(seq 50); do
    (exec 3<>"/dev/tcp/127.0.0.1/$port") 2>/dev/null && break
    sleep 0.2
  done
fi
cd "$here/install"
MONO_IOMAP=all MONO_MWF_SCALING=disable exec mono "$exe" "$@"

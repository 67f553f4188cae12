#!/usr/bin/env bash
# Builds the three programs, the stand-ins and the tests into install/ and tests/bin/, then runs the
# tests with xunit's console runner under Mono inside Xvfb. Installs what is missing first (Debian).
set -euo pipefail
cd "$(dirname "$0")"

packages=(mono-devel libmono-system-windows-forms4.0-cil libmono-system-web4.0-cil xvfb xauth xdotool fonts-ipafont-gothic)
missing=()
for p in "${packages[@]}"; do
  dpkg -s "$p" >/dev/null 2>&1 || missing+=("$p")
done
if [ ${#missing[@]} -gt 0 ]; then
  sudo=""; [ "$(id -u)" -eq 0 ] || sudo=sudo
  $sudo apt-get update -q
  DEBIAN_FRONTEND=noninteractive $sudo apt-get install -y -q --no-install-recommends "${missing[@]}"
fi

dotnet build AuctionMagic.slnx -nologo -v q

cd tests/bin
# A home of their own, so that no Mono state of the user's (the file dialogs' last folder) reaches the tests.
xvfb-run -a -s "-screen 0 1280x1024x24" env HOME="$(mktemp -d)" MONO_IOMAP=all MONO_MWF_SCALING=disable \
  mono xunit.console.exe Tests.dll -parallel none -noshadow -appdomains denied "$@"

#!/bin/bash
# ./run.sh test   installs what is missing, builds, and runs all tests
# ./run.sh start  builds if needed, starts the stand-ins in stubs/ and then the program
# Both need root: they install Debian packages, add the web service's host name to /etc/hosts and
# bind the stand-in to ports 443 and 80.
set -euo pipefail
cd "$(dirname "$0")"
root=$(pwd)
mode=${1:-start}

packages="mono-devel libmono-system-windows-forms4.0-cil libmono-system-web4.0-cil libmono-system-xml-linq4.0-cil
  libgdiplus xvfb potrace gcc libx11-dev xdg-utils openssl"
missing=$(for p in $packages; do dpkg -s "$p" >/dev/null 2>&1 || echo "$p"; done)
if [ -n "$missing" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $missing >/dev/null
fi

dotnet build -v q -nologo src/SCEC.vbproj
dotnet build -v q -nologo stubs/socialclub/socialclub.vbproj
[ "$mode" = test ] && dotnet build -v q -nologo tests/SCEC.Tests.vbproj

# Mono's registry lacks the key that SetCompatibility opens; Windows has it.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows nt/currentversion/appcompatflags"

# The web service's host name points at the stand-in on this machine.
grep -q "socialclub.rockstargames.com" /etc/hosts || echo "127.0.0.1 socialclub.rockstargames.com" >> /etc/hosts
pfx=stubs/socialclub/bin/socialclub.pfx
if [ ! -f "$pfx" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=socialclub.rockstargames.com" \
    -keyout stubs/socialclub/bin/key.pem -out stubs/socialclub/bin/cert.pem 2>/dev/null
  openssl pkcs12 -export -inkey stubs/socialclub/bin/key.pem -in stubs/socialclub/bin/cert.pem -out "$pfx" \
    -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
fi

pids=()
trap 'kill "${pids[@]}" 2>/dev/null || true' EXIT
mono stubs/socialclub/bin/socialclub.exe "$pfx" > "${TMPDIR:-/tmp}/socialclub.log" 2>&1 &
pids+=($!)
if [ -z "${DISPLAY:-}" ]; then
  Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &
  pids+=($!)
  export DISPLAY=:99
fi
sleep 2
export MONO_IOMAP=all

if [ "$mode" = test ]; then
  cd tests/bin
  rm -rf config.ini autotrace
  status=0
  mono xunit.console.exe SCEC.Tests.dll -noappdomain -parallel none -xml results.xml || status=$?
  python3 -c "import xml.etree.ElementTree as t; a = t.parse('results.xml').find('assembly'); print(a.get('passed') + ' passed, ' + str(int(a.get('failed')) + int(a.get('errors'))) + ' failed')"
  exit $status
else
  cd src/bin/Debug/net48
  mono SCEC.exe
fi

# Sourced by start.sh and test.sh: readies the stand-ins of this folder for one run of the program.
# Needs RUN (the run's folder) and TOOL_SERVED (the folder the web stand-in serves, as HOST/PATH).
# Makes RUN/work (the program's working folder, with adb.exe and fastboot.exe), RUN/bin (cmd.exe,
# put first on PATH), RUN/home (the HOME of the run, which alone trusts the run's certificate
# authority) and RUN/phone.txt (the phone, see phone/Phone.vb), then starts the web stand-in and
# sets http_proxy to it, and, when no DISPLAY is set, starts Xvfb on a free display and sets DISPLAY.
stubs=$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)
mkdir -p "$RUN/work" "$RUN/bin" "$RUN/home" "$TOOL_SERVED"
if [ ! -f "$RUN/server.pfx" ]; then
  openssl req -x509 -newkey rsa:2048 -nodes -keyout "$RUN/ca.key" -out "$RUN/ca.pem" -days 30 -subj "/CN=Stand-in CA" 2>/dev/null
  openssl req -newkey rsa:2048 -nodes -keyout "$RUN/server.key" -out "$RUN/server.csr" -subj "/CN=stand-in" 2>/dev/null
  echo "subjectAltName=DNS:github.com,DNS:basketbuild.com,DNS:builds.cyngn.com,DNS:dl.google.com" > "$RUN/san.ext"
  openssl x509 -req -in "$RUN/server.csr" -CA "$RUN/ca.pem" -CAkey "$RUN/ca.key" -CAcreateserial -days 30 \
    -extfile "$RUN/san.ext" -out "$RUN/server.pem" 2>/dev/null
  openssl pkcs12 -export -in "$RUN/server.pem" -inkey "$RUN/server.key" -out "$RUN/server.pfx" -passout pass:stand-in \
    -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1
fi
export HOME="$RUN/home" MONO_IOMAP=all TOOL_PHONE=${TOOL_PHONE:-$RUN/phone.txt}
cert-sync --quiet --user "$RUN/ca.pem" >/dev/null
# A script, for Mono's shell execute starts a managed cmd.exe found on PATH from the wrong folder.
printf '#!/bin/sh\nexec mono "%s" "$@"\n' "$stubs/cmd/bin/Debug/net48/cmd.exe" > "$RUN/bin/cmd.exe"
chmod 755 "$RUN/bin/cmd.exe"
install -m 755 "$stubs/phone/bin/Debug/net48/phone.exe" "$RUN/work/adb.exe"
install -m 755 "$stubs/phone/bin/Debug/net48/phone.exe" "$RUN/work/fastboot.exe"
export PATH="$RUN/bin:$PATH"
[ -f "$TOOL_PHONE" ] || printf '%s\n' mode=adb serial=0123456789ABCDEF "ro.product.model=Nexus 5X" \
  ro.product.device=bullhead unlocked=yes > "$TOOL_PHONE"
port=$(python3 -c 'import socket; s=socket.socket(); s.bind(("127.0.0.1", 0)); print(s.getsockname()[1])')
mono "$stubs/web/bin/Debug/net48/web.exe" "$port" "$TOOL_SERVED" "$RUN/server.pfx" stand-in > "$RUN/web.log" 2>&1 &
web_pid=$!
export http_proxy=http://127.0.0.1:$port
if [ -z "$DISPLAY" ]; then
  # Xvfb itself takes a free display, and writes its number once it accepts clients.
  rm -f "$RUN/display"
  Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$RUN/display" 2>"$RUN/xvfb.log" &
  xvfb_pid=$!
  for i in $(seq 50); do [ -s "$RUN/display" ] && break; sleep 0.2; done
  export DISPLAY=:$(cat "$RUN/display")
fi
trap 'kill $web_pid $xvfb_pid 2>/dev/null' EXIT
for i in $(seq 50); do grep -q serving "$RUN/web.log" && break; sleep 0.2; done

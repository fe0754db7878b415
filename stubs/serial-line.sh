#!/usr/bin/env bash
# Serial-line stand-in: runs the command given under a Mono configuration with which SerialPort opens a pty
# made by socat. Mono 6.8's SerialPort.Open sets RTS through MonoPosixHelper's set_signal, and a pty has no
# modem lines, so this copy of /etc/mono/config sends set_signal to libc's getpid. MONO_IOMAP=all lets the
# program's "\config\..." paths stand as they are. Each run writes the copy under a name of its own and moves
# it into place, so a Mono started by another run at the same time never reads it half-written.
config="$(cd "$(dirname "$0")" && pwd)/obj/mono.config"
mkdir -p "${config%/*}"
sed 's|^\(\s*\)\(<dllmap dll="MonoPosixHelper".*\)$|\1<dllmap dll="MonoPosixHelper"><dllentry dll="libc.so.6" name="set_signal" target="getpid"/></dllmap>\n\1\2|' /etc/mono/config > "$config.$$"
mv -f "$config.$$" "$config"
MONO_CONFIG="$config" MONO_IOMAP=all exec "$@"

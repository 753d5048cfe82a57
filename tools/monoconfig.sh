# Sourced by the start and test commands: makes a Mono configuration under which SerialPort takes a
# pseudo-terminal (the modem-line query answers through libc's abs instead of failing), and exports
# MONO_CONFIG and MONO_IOMAP for the programs started afterwards, with FONTCONFIG_FILE (fonts.conf
# beside this file) for the windows' font.
tools="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
conf="$tools/../obj/mono.config"
mkdir -p "$(dirname "$conf")"
ents=""
for f in open_serial close_serial read_serial write_serial poll_serial get_bytes_in_buffer \
         discard_buffer set_attributes get_signals is_baud_rate_legal setup_baud_rate breakprop \
         list_serial_devices; do
  ents="$ents\n<dllentry dll=\"libMonoPosixHelper.so\" name=\"$f\" target=\"$f\"/>"
done
sed "s#<dllmap dll=\"MonoPosixHelper\" target=\"\\\$mono_libdir/libMonoPosixHelper.so\" os=\"!windows\" />#<dllmap dll=\"MonoPosixHelper\" target=\"\$mono_libdir/libMonoPosixHelper.so\" os=\"!windows\">\n<dllentry dll=\"libc.so.6\" name=\"set_signal\" target=\"abs\"/>$ents\n</dllmap>#" \
  /etc/mono/config > "$conf"
export MONO_CONFIG="$conf" MONO_IOMAP=all FONTCONFIG_FILE="$tools/fonts.conf"

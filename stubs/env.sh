# Sourced by the README's commands and .ci/run: puts the Windows stand-ins in this folder in
# front (PATH, LD_LIBRARY_PATH), lets Mono map the code's backslash paths, and creates the
# Themes folder that Windows always has under ApplicationData.
STUBS="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
[ -f "$STUBS/libuser32.so" ] || gcc -shared -fPIC -o "$STUBS/libuser32.so" "$STUBS/user32.c"
export PATH="$STUBS:$PATH"
export LD_LIBRARY_PATH="$STUBS${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all
mkdir -p "${XDG_CONFIG_HOME:-$HOME/.config}/Microsoft/Windows/Themes"

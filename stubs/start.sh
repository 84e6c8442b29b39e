#!/usr/bin/env bash
# Desktop stand-in for this machine: makes HKCU\Control Panel\Desktop with a WallPaper value in Mono's
# registry (a Windows profile always has it) when it is missing, then runs the given command under Xvfb
# when there is no display, with MONO_IOMAP=all since the program joins paths with backslashes.
key="$HOME/.mono/registry/CurrentUser/control panel/desktop"
if [ ! -f "$key/values.xml" ]; then
    mkdir -p "$key"
    printf '<values>\n<value name="WallPaper" type="string"/>\n</values>\n' >"$key/values.xml"
fi
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a "$@"
fi
exec "$@"

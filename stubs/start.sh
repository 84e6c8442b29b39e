#!/usr/bin/env bash
# Desktop stand-in for this machine: makes HKCU\Control Panel\Desktop with a WallPaper value in Mono's
# registry (a Windows profile always has it) when it is missing, then runs the given command with
# MONO_IOMAP=all (the program joins paths with backslashes), under Xvfb with the openbox window manager
# (which minimizes windows) when there is no display; the command starts once openbox has started.
key="$HOME/.mono/registry/CurrentUser/control panel/desktop"
if [ ! -f "$key/values.xml" ]; then
    mkdir -p "$key"
    printf '<values>\n<value name="WallPaper" type="string"/>\n</values>\n' >"$key/values.xml"
fi
export MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then
    exec xvfb-run -a -s "-screen 0 1024x768x24" bash -c 'r=$(mktemp -u); openbox --startup "touch $r" >/dev/null 2>&1 &
        while [ ! -e "$r" ] && kill -0 $! 2>/dev/null; do sleep 0.1; done; rm -f "$r"; exec "$@"' bash "$@"
fi
exec "$@"

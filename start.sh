#!/usr/bin/env bash
# Starts the program (build it first with test.sh or `dotnet build HCC.slnx`). The program joins
# paths with backslashes, which MONO_IOMAP maps; bin/ on PATH lets it find the notepad stand-in;
# xvfb-run gives it a display where there is none; Help and F1 open bin/Help/*.chm in xchm.
cd "$(dirname "$0")"
export MONO_IOMAP=all PATH="$PWD/bin:$PATH"
if command -v xchm >/dev/null; then export MONO_HELP_VIEWER="${MONO_HELP_VIEWER:-xchm}"; fi
if [ -n "${DISPLAY:-}" ]; then exec mono bin/HCC.exe "$@"; else exec xvfb-run -a mono bin/HCC.exe "$@"; fi

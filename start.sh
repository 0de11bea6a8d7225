#!/usr/bin/env bash
# Starts the program (build it first with test.sh or `dotnet build HCC.slnx`). The program joins
# paths with backslashes, which MONO_IOMAP maps; bin/ on PATH lets it find the notepad stand-in;
# xvfb-run gives it a display where there is none.
cd "$(dirname "$0")"
export MONO_IOMAP=all PATH="$PWD/bin:$PATH"
if [ -n "${DISPLAY:-}" ]; then exec mono bin/HCC.exe "$@"; else exec xvfb-run -a mono bin/HCC.exe "$@"; fi

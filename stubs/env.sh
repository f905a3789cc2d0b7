#!/bin/bash
# Runs the command given with the stand-ins in stubs/ (see README.md), in a run folder outside the
# tracked files, $HOME/.eeehelper: builds user32.c into libuser32.so there, makes a writable copy of
# the registry store there once, puts powercfg on PATH and points ALSA at the sound-file device.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
run=$HOME/.eeehelper
mkdir -p "$run"
gcc -shared -fPIC -o "$run/libuser32.so" "$stubs/user32.c"
[ -d "$run/registry" ] || cp -r "$stubs/registry" "$run/registry"
export MONO_REGISTRY_PATH=$run/registry
export PATH=$stubs/bin:$PATH
export LD_LIBRARY_PATH=$run${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}
export USER32_LOG=$run/user32.log
export ALSA_CONFIG_PATH=/usr/share/alsa/alsa.conf:$stubs/asound.conf
export EEEHELPER_SOUND=$run/sound.wav
exec "$@"

#!/bin/sh
# Builds the Kernel32 stand-in (profile functions) as $1/libKernel32.so.
gcc -shared -fPIC -O2 -o "$1/libKernel32.so" "$(dirname "$0")/kernel32.c"

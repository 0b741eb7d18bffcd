/*
 * STAND-IN for Windows' kernel32.dll: only Sleep, which the Visual Basic programs declare with a
 * 64-bit Long. Built into libkernel32.so; Mono loads it for Declare ... Lib "kernel32".
 */
#include <unistd.h>

void Sleep(long long milliseconds)
{
    if (milliseconds > 0)
        usleep((useconds_t)(milliseconds * 1000));
}

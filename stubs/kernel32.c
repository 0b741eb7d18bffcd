/*
 * STAND-IN for Windows' kernel32.dll: only Sleep, which the Visual Basic programs declare with a
 * 32-bit Integer, as Windows' DWORD. Built into libkernel32.so; Mono loads it for Declare ... Lib
 * "kernel32".
 */
#include <unistd.h>

void Sleep(unsigned int milliseconds)
{
    usleep((useconds_t)milliseconds * 1000);
}

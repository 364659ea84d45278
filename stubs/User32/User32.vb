' Stand-in for the Windows library user32: the window functions live in the native libuser32.so built
' from user32.c; this assembly only carries it to the programs that reference it.
Friend Module User32
End Module

/*
 * Stand-in for Windows' user32.dll, which Mono cannot load: a tiny native library exporting
 * only LoadCursorFromFile, the one function that ChisaiSudoku's SudokuGamegrid imports from it.
 * It answers as Windows does for a cursor file it cannot load: NULL. The build compiles it to
 * libuser32.dll.so beside ChisaiSudoku.exe, the name under which Mono looks for user32.dll.
 */
#include <stddef.h>

void *LoadCursorFromFile(const char *fileName)
{
    (void)fileName;
    return NULL;
}

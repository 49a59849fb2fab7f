/* Stand-in for the native audio repeater program: it must run as a process named exactly
 * ZenvitorAudioRepeater.dll. It moves no sound: it appends its arguments to the file named in
 * ZV_REPEATER_LOG (if set) and waits until it is killed. */
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

int main(int argc, char **argv) {
    const char *log = getenv("ZV_REPEATER_LOG");
    if (log) {
        FILE *f = fopen(log, "a");
        if (f) { for (int i = 1; i < argc; i++) fprintf(f, "%s%s", i > 1 ? " " : "", argv[i]); fputc('\n', f); fclose(f); }
    }
    for (;;) pause();
    return 0;
}

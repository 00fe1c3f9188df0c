/* Stand-in for user32, the Windows DLL through which MPPluginConst sends the host its window
 * messages; there is no host window here. Only the two calls the plug-in makes:
 * RegisterWindowMessageA gives each new name an id from 0xC000 up and the same id to the same name;
 * SendMessageA writes one line to standard error naming the message and its parameters, and
 * returns. What it is handed is never dereferenced: on 64-bit Mono the addresses are truncated. */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MAX_MESSAGES 64

static char *names[MAX_MESSAGES];
static int count;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

int RegisterWindowMessageA(const char *name)
{
    int i;

    pthread_mutex_lock(&lock);
    for (i = 0; i < count && strcmp(names[i], name) != 0; i++)
        ;
    if (i == count && count < MAX_MESSAGES)
        names[count++] = strdup(name);
    pthread_mutex_unlock(&lock);
    return i < count ? 0xC000 + i : 0;
}

int SendMessageA(int hwnd, int msg, int wparam, int lparam)
{
    int i = msg - 0xC000;

    fprintf(stderr, "user32 stand-in: SendMessageA(0x%X, %s, wParam 0x%X, lParam %d)\n", hwnd,
            i >= 0 && i < count ? names[i] : "unregistered message", wparam, lparam);
    return 0;
}

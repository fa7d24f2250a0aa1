/*
 * Stands in for Windows' winmm.dll (the MCI string commands) under Mono on Linux (X11). Utilities.dll
 * maps winmm to this library with Mono's dllmap (stubs/Utilities.dll.config). It knows the commands
 * that Utilities.AudioPlayer sends:
 *   open "<file>" type mpegvideo alias <name> [wait]   set <name> time format milliseconds [wait]
 *   seek <name> to <ms> [wait]   play <name> [notify]   stop <name> [wait]   close <name> [wait]
 * play runs Debian's mpg123 on the file (from the position of seek, in whole MPEG frames of 1152
 * samples at 44.1 kHz; to the sound card where there is one, else to mpg123's dummy output).
 * With notify, MM_MCINOTIFY is posted to the callback window when the file has ended, as the X
 * ClientMessage by which Mono's X11 driver carries a posted message to a window's WndProc; its
 * lParam is the device id that mciGetDeviceID gives for the alias.
 */
#include <errno.h>
#include <fcntl.h>
#include <pthread.h>
#include <signal.h>
#include <spawn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/wait.h>
#include <unistd.h>
#include <X11/Xlib.h>

#define MM_MCINOTIFY 0x3B9
#define MCI_NOTIFY_SUCCESSFUL 1
#define MCI_NOTIFY_ABORTED 4
#define MCI_NOTIFY_FAILURE 8
#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_DUPLICATE_ALIAS 289
#define MAX_DEVICES 256

extern char **environ;

struct device {
    char alias[64];
    char *file;
    long position;          /* milliseconds */
    pid_t player;           /* 0 when not playing */
    int stopped;
};

static struct device devices[MAX_DEVICES];
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

struct playing {
    int id;
    pid_t pid;
    unsigned long hwnd;     /* 0: no notify */
};

static struct device *find(const char *alias)
{
    for (int i = 0; i < MAX_DEVICES; i++)
        if (devices[i].file && strcmp(devices[i].alias, alias) == 0)
            return &devices[i];
    return NULL;
}

/* Next word of s into word (a "quoted" word without its quotes); returns the rest, or NULL. */
static const char *next_word(const char *s, char *word, size_t size)
{
    size_t n = 0;
    char end = ' ';
    while (*s == ' ')
        s++;
    if (!*s)
        return NULL;
    if (*s == '"')
        end = *s++;
    while (*s && *s != end)
        if (n + 1 < size)
            word[n++] = *s++;
        else
            s++;
    if (*s == '"')
        s++;
    word[n] = 0;
    return s;
}

static void post_notify(unsigned long hwnd, int flags, int id)
{
    Display *d = XOpenDisplay(NULL);
    if (!d)
        return;
    XEvent ev = {0};
    ev.xclient.type = ClientMessage;
    ev.xclient.window = hwnd;
    ev.xclient.message_type = XInternAtom(d, "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = (long)hwnd;
    ev.xclient.data.l[1] = MM_MCINOTIFY;
    ev.xclient.data.l[2] = flags;
    ev.xclient.data.l[3] = id;
    XSendEvent(d, hwnd, False, NoEventMask, &ev);
    XCloseDisplay(d);
}

/* Waits for the player to end, then notifies. Mono may reap the child first (ECHILD): it has ended. */
static void *watch(void *arg)
{
    struct playing *p = arg;
    int status = 0, flags;
    pid_t r;
    while ((r = waitpid(p->pid, &status, 0)) < 0 && errno == EINTR)
        ;
    pthread_mutex_lock(&lock);
    struct device *dev = &devices[p->id];
    if (dev->stopped)
        flags = MCI_NOTIFY_ABORTED;
    else if (r == p->pid && !(WIFEXITED(status) && WEXITSTATUS(status) == 0))
        flags = MCI_NOTIFY_FAILURE;
    else
        flags = MCI_NOTIFY_SUCCESSFUL;
    if (dev->player == p->pid)
        dev->player = 0;
    pthread_mutex_unlock(&lock);
    if (p->hwnd)
        post_notify(p->hwnd, flags, p->id + 1);
    free(p);
    return NULL;
}

static int play(struct device *dev, unsigned long hwnd)
{
    char skip[32];
    snprintf(skip, sizeof skip, "%ld", dev->position * 44100 / 1152 / 1000);
    char *argv[] = { "mpg123", "-q", "-o", "pulse,alsa,dummy", "-k", skip, dev->file, NULL };
    posix_spawn_file_actions_t actions;
    posix_spawn_file_actions_init(&actions);
    posix_spawn_file_actions_addopen(&actions, 1, "/dev/null", O_WRONLY, 0);
    posix_spawn_file_actions_addopen(&actions, 2, "/dev/null", O_WRONLY, 0);
    pid_t pid;
    int rc = posix_spawnp(&pid, "mpg123", &actions, NULL, argv, environ);
    posix_spawn_file_actions_destroy(&actions);
    if (rc != 0)
        return MCIERR_FILE_NOT_FOUND;
    dev->player = pid;
    dev->stopped = 0;
    struct playing *p = malloc(sizeof *p);
    p->id = (int)(dev - devices);
    p->pid = pid;
    p->hwnd = hwnd;
    pthread_t thread;
    pthread_create(&thread, NULL, watch, p);
    pthread_detach(thread);
    return 0;
}

static void stop(struct device *dev)
{
    if (dev->player) {
        dev->stopped = 1;
        kill(dev->player, SIGTERM);
    }
}

int mciSendString(const char *command, char *buffer, int bufferSize, void *hwndCallback)
{
    char verb[32], name[1024], word[64];
    const char *rest = next_word(command, verb, sizeof verb);
    if (!rest || !(rest = next_word(rest, name, sizeof name)))
        return MCIERR_UNRECOGNIZED_COMMAND;
    int rc = 0;
    pthread_mutex_lock(&lock);
    if (strcmp(verb, "open") == 0) {
        char alias[64] = "";
        while ((rest = next_word(rest, word, sizeof word)))
            if (strcmp(word, "alias") == 0 && (rest = next_word(rest, alias, sizeof alias)) == NULL)
                break;
        struct device *dev = NULL;
        for (int i = 0; i < MAX_DEVICES && !dev; i++)
            if (!devices[i].file)
                dev = &devices[i];
        if (access(name, R_OK) != 0)
            rc = MCIERR_FILE_NOT_FOUND;
        else if (!alias[0] || find(alias) || !dev)
            rc = MCIERR_DUPLICATE_ALIAS;
        else {
            memset(dev, 0, sizeof *dev);
            snprintf(dev->alias, sizeof dev->alias, "%s", alias);
            dev->file = strdup(name);
        }
    } else {
        struct device *dev = find(name);
        if (!dev)
            rc = MCIERR_INVALID_DEVICE_NAME;
        else if (strcmp(verb, "set") == 0)
            ;   /* time format milliseconds: the only format used */
        else if (strcmp(verb, "seek") == 0) {
            if ((rest = next_word(rest, word, sizeof word)) && strcmp(word, "to") == 0
                && next_word(rest, word, sizeof word))
                dev->position = atol(word);
        } else if (strcmp(verb, "play") == 0)
            rc = play(dev, strstr(rest, "notify") ? (unsigned long)hwndCallback : 0);
        else if (strcmp(verb, "stop") == 0)
            stop(dev);
        else if (strcmp(verb, "close") == 0) {
            stop(dev);
            free(dev->file);
            dev->file = NULL;
        } else
            rc = MCIERR_UNRECOGNIZED_COMMAND;
    }
    pthread_mutex_unlock(&lock);
    return rc;
}

/* The id of the device open under an alias (as MM_MCINOTIFY's lParam carries it); 0 for none. */
unsigned int mciGetDeviceID(const char *alias)
{
    pthread_mutex_lock(&lock);
    struct device *dev = find(alias);
    unsigned int id = dev ? (unsigned int)(dev - devices) + 1 : 0;
    pthread_mutex_unlock(&lock);
    return id;
}

/* Writes the text of an error code; FALSE (0) for a code it doesn't know. */
int mciGetErrorString(int error, char *text, int size)
{
    const char *message;
    switch (error) {
    case MCIERR_UNRECOGNIZED_COMMAND: message = "The command is not known."; break;
    case MCIERR_INVALID_DEVICE_NAME: message = "No device is open under this name."; break;
    case MCIERR_DUPLICATE_ALIAS: message = "The alias is missing or in use, or no device is free."; break;
    case MCIERR_FILE_NOT_FOUND: message = "The file cannot be found or played."; break;
    default: return 0;
    }
    if (size > 0)
        snprintf(text, size, "%s", message);
    return 1;
}

/* Stands in for Windows' kernel32 events, which Mono can't have here: CreateEventA, SetEvent,
 * WaitForSingleObject and CloseHandle, as the program's USB receive thread and the FTD2XX.DLL
 * stand-in use them. Mono loads it as libkernel32.so. */
#include <errno.h>
#include <pthread.h>
#include <time.h>

#define MAX_EVENTS 1024
#define WAIT_OBJECT_0 0
#define WAIT_TIMEOUT 0x102
#define WAIT_FAILED 0xFFFFFFFF

typedef struct {
    int used, closed, manual_reset, signalled;
    pthread_cond_t cond;
} event_t;

static event_t events[MAX_EVENTS];
static int next_event = 1;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

int CreateEventA(void *attributes, int manual_reset, int initial_state, const char *name)
{
    int handle = 0;
    (void)attributes; (void)name;
    pthread_mutex_lock(&lock);
    if (next_event < MAX_EVENTS) {
        handle = next_event++;
        events[handle].used = 1;
        events[handle].manual_reset = manual_reset;
        events[handle].signalled = initial_state;
        pthread_cond_init(&events[handle].cond, NULL);
    }
    pthread_mutex_unlock(&lock);
    return handle;
}

int SetEvent(int handle)
{
    if (handle <= 0 || handle >= MAX_EVENTS || !events[handle].used) return 0;
    pthread_mutex_lock(&lock);
    events[handle].signalled = 1;
    pthread_cond_broadcast(&events[handle].cond);
    pthread_mutex_unlock(&lock);
    return 1;
}

unsigned int WaitForSingleObject(int handle, unsigned int milliseconds)
{
    struct timespec deadline;
    unsigned int result = WAIT_TIMEOUT;
    event_t *ev;

    if (handle <= 0 || handle >= MAX_EVENTS || !events[handle].used) return WAIT_FAILED;
    ev = &events[handle];
    clock_gettime(CLOCK_REALTIME, &deadline);
    deadline.tv_sec += milliseconds / 1000;
    deadline.tv_nsec += (long)(milliseconds % 1000) * 1000000L;
    if (deadline.tv_nsec >= 1000000000L) { deadline.tv_sec++; deadline.tv_nsec -= 1000000000L; }

    pthread_mutex_lock(&lock);
    while (!ev->signalled && !ev->closed) {
        if (pthread_cond_timedwait(&ev->cond, &lock, &deadline) == ETIMEDOUT) break;
    }
    if (ev->closed) {
        result = WAIT_FAILED;
    } else if (ev->signalled) {
        if (!ev->manual_reset) ev->signalled = 0;
        result = WAIT_OBJECT_0;
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CloseHandle(int handle)
{
    if (handle <= 0 || handle >= MAX_EVENTS || !events[handle].used) return 0;
    pthread_mutex_lock(&lock);
    events[handle].closed = 1;
    pthread_cond_broadcast(&events[handle].cond);
    pthread_mutex_unlock(&lock);
    return 1;
}

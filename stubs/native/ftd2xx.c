/* Stands in for FTDI's D2XX driver (FTD2XX.DLL), which can't be had here: the calls that the
 * program's driver module declares. It reports one device, described as the unit, whose bytes go
 * to and from the file named by TACH_USB_PORT (the start command points it at a pty that carries
 * them to the unit stand-in). FT_SetEventNotification signals a kernel32 stand-in event whenever
 * bytes wait to be read. Mono loads it as libFTD2XX.DLL.so. */
#include <fcntl.h>
#include <poll.h>
#include <pthread.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <unistd.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_DEVICE_NOT_FOUND 2
#define FT_DEVICE_NOT_OPENED 3
#define FT_IO_ERROR 4
#define FT_INVALID_PARAMETER 6
#define FT_LIST_NUMBER_ONLY 0x80000000u
#define FT_LIST_BY_INDEX 0x40000000u
#define FT_EVENT_RXCHAR 1
#define FT_PURGE_RX 1
#define FT_PURGE_TX 2
#define DEVICE_HANDLE 1

extern int SetEvent(int handle);

static const char *description = "Torranix Tachtrol Plus";
static int port_fd = -1;
static unsigned int read_timeout_ms = 500;
static int notify_event;
static volatile int notifying;
static pthread_t notifier;

static int valid(int handle) { return handle == DEVICE_HANDLE && port_fd >= 0; }

int FT_ListDevices(void *arg1, void *arg2, unsigned int flags)
{
    const char *port = getenv("TACH_USB_PORT");
    int present = port != NULL && access(port, R_OK | W_OK) == 0;

    if (flags & FT_LIST_NUMBER_ONLY) {
        *(uint32_t *)arg1 = present ? 1 : 0;
        return FT_OK;
    }
    if (flags & FT_LIST_BY_INDEX) {
        if (!present || (int)(intptr_t)arg1 != 0) return FT_DEVICE_NOT_FOUND;
        strcpy((char *)arg2, description);
        return FT_OK;
    }
    return FT_INVALID_PARAMETER;
}

int FT_Open(int index, int *handle)
{
    const char *port = getenv("TACH_USB_PORT");
    struct termios tio;

    if (index != 0 || port == NULL) return FT_DEVICE_NOT_FOUND;
    if (port_fd >= 0) return FT_DEVICE_NOT_OPENED;
    port_fd = open(port, O_RDWR | O_NOCTTY);
    if (port_fd < 0) return FT_DEVICE_NOT_OPENED;
    if (tcgetattr(port_fd, &tio) == 0) {
        cfmakeraw(&tio);
        tcsetattr(port_fd, TCSANOW, &tio);
    }
    *handle = DEVICE_HANDLE;
    return FT_OK;
}

int FT_Close(int handle)
{
    if (!valid(handle)) return FT_INVALID_HANDLE;
    if (notifying) {
        notifying = 0;
        pthread_join(notifier, NULL);
    }
    close(port_fd);
    port_fd = -1;
    return FT_OK;
}

int FT_ResetDevice(int handle) { return valid(handle) ? FT_OK : FT_INVALID_HANDLE; }

int FT_SetBaudRate(int handle, unsigned int baud)
{
    (void)baud;
    return valid(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_SetDataCharacteristics(int handle, unsigned char bits, unsigned char stop, unsigned char parity)
{
    (void)bits; (void)stop; (void)parity;
    return valid(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_SetFlowControl(int handle, unsigned short flow, unsigned char xon, unsigned char xoff)
{
    (void)flow; (void)xon; (void)xoff;
    return valid(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_SetTimeouts(int handle, unsigned int read_timeout, unsigned int write_timeout)
{
    (void)write_timeout;
    if (!valid(handle)) return FT_INVALID_HANDLE;
    read_timeout_ms = read_timeout;
    return FT_OK;
}

int FT_SetLatencyTimer(int handle, unsigned char latency)
{
    (void)latency;
    return valid(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_GetStatus(int handle, unsigned int *rx_bytes, unsigned int *tx_bytes, unsigned int *events)
{
    int waiting = 0;
    if (!valid(handle)) return FT_INVALID_HANDLE;
    if (ioctl(port_fd, FIONREAD, &waiting) != 0) return FT_IO_ERROR;
    *rx_bytes = (unsigned int)waiting;
    *tx_bytes = 0;
    *events = waiting > 0 ? FT_EVENT_RXCHAR : 0;
    return FT_OK;
}

int FT_Read(int handle, unsigned char *buffer, unsigned int count, unsigned int *returned)
{
    struct pollfd pfd;
    unsigned int got = 0;
    ssize_t n;

    if (!valid(handle)) return FT_INVALID_HANDLE;
    pfd.fd = port_fd;
    pfd.events = POLLIN;
    while (got < count && poll(&pfd, 1, (int)read_timeout_ms) > 0 && (pfd.revents & POLLIN)) {
        n = read(port_fd, buffer + got, count - got);
        if (n <= 0) break;
        got += (unsigned int)n;
    }
    *returned = got;
    return FT_OK;
}

int FT_Write(int handle, const unsigned char *buffer, unsigned int count, unsigned int *written)
{
    unsigned int put = 0;
    ssize_t n;

    if (!valid(handle)) return FT_INVALID_HANDLE;
    while (put < count) {
        n = write(port_fd, buffer + put, count - put);
        if (n <= 0) break;
        put += (unsigned int)n;
    }
    *written = put;
    return put == count ? FT_OK : FT_IO_ERROR;
}

int FT_Purge(int handle, unsigned int mask)
{
    if (!valid(handle)) return FT_INVALID_HANDLE;
    if (mask & FT_PURGE_RX) tcflush(port_fd, TCIFLUSH);
    if (mask & FT_PURGE_TX) tcflush(port_fd, TCOFLUSH);
    return FT_OK;
}

static void *notify_received_bytes(void *unused)
{
    struct pollfd pfd;
    (void)unused;
    pfd.fd = port_fd;
    pfd.events = POLLIN;
    while (notifying) {
        if (poll(&pfd, 1, 50) > 0) {
            if (pfd.revents & POLLIN) {
                SetEvent(notify_event);
                usleep(5000);
            } else {
                usleep(50000);
            }
        }
    }
    return NULL;
}

int FT_SetEventNotification(int handle, unsigned int mask, void *event)
{
    if (!valid(handle)) return FT_INVALID_HANDLE;
    if (!(mask & FT_EVENT_RXCHAR)) return FT_INVALID_PARAMETER;
    notify_event = (int)(intptr_t)event;
    if (!notifying) {
        notifying = 1;
        if (pthread_create(&notifier, NULL, notify_received_bytes, NULL) != 0) {
            notifying = 0;
            return FT_IO_ERROR;
        }
    }
    return FT_OK;
}

/* Stand-in for zyUSBDevAdv.dll, the driver of the karaoke unit's USB link:
   zyUSBAdv_WriteData (pipe 1, out) and zyUSBAdv_ReadData (pipe 0, in), each with a timeout in
   ms and returning the byte count. It hands the bytes to the unit stand-in (stubs/Unit) over
   TCP at $UNIT_ADDRESS (default 127.0.0.1) port 25001. The stand-in answers every 8-byte frame
   with 8 bytes (as the unit's IN pipe does); a read takes the answer to the last write, so the
   answers to writes that nobody reads are dropped at the next write or read.
   With no stand-in to reach, both calls return 0, as with no device plugged in. */
#include <arpa/inet.h>
#include <errno.h>
#include <netinet/in.h>
#include <netinet/tcp.h>
#include <poll.h>
#include <stdlib.h>
#include <sys/socket.h>
#include <time.h>
#include <unistd.h>

static int sock = -1;
static int owed; /* answer bytes the stand-in still sends for writes made so far */

static int link_up(void)
{
    if (sock >= 0) return 1;
    const char *addr = getenv("UNIT_ADDRESS");
    struct sockaddr_in sa = { .sin_family = AF_INET, .sin_port = htons(25001) };
    if (inet_pton(AF_INET, addr && *addr ? addr : "127.0.0.1", &sa.sin_addr) != 1) return 0;
    sock = socket(AF_INET, SOCK_STREAM, 0);
    int one = 1;
    setsockopt(sock, IPPROTO_TCP, TCP_NODELAY, &one, sizeof one);
    if (connect(sock, (struct sockaddr *)&sa, sizeof sa) != 0) { close(sock); sock = -1; return 0; }
    owed = 0;
    return 1;
}

static void link_down(void)
{
    if (sock >= 0) close(sock);
    sock = -1;
}

static long long now_ms(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec * 1000LL + t.tv_nsec / 1000000;
}

/* Reads up to len bytes into buf within ms milliseconds; returns the count, -1 if the link died.
   Mono's signals (garbage collection) interrupt the waits: they go on with the time left. */
static int recv_for(unsigned char *buf, int len, int ms)
{
    int got = 0;
    long long end = now_ms() + ms;
    while (got < len) {
        struct pollfd p = { .fd = sock, .events = POLLIN };
        long long left = end - now_ms();
        int r = poll(&p, 1, left > 0 ? (int)left : 0);
        if (r < 0 && errno == EINTR) continue;
        if (r <= 0) break;
        int n = recv(sock, buf + got, len - got, 0);
        if (n < 0 && errno == EINTR) continue;
        if (n <= 0) { link_down(); return -1; }
        got += n;
        owed -= n;
    }
    return got;
}

/* Drops the answers still owed beyond the last keep bytes. */
static void drop_stale(int keep, int ms)
{
    unsigned char junk[64];
    while (sock >= 0 && owed > keep) {
        int n = owed - keep < (int)sizeof junk ? owed - keep : (int)sizeof junk;
        if (recv_for(junk, n, ms) < n) { link_down(); return; }
    }
}

int zyUSBAdv_WriteData(int pipenum, unsigned char *sendbuffer, int len, int waittime)
{
    (void)pipenum;
    for (int attempt = 0; attempt < 2; attempt++) {
        if (!link_up()) return 0;
        drop_stale(0, waittime);
        if (sock < 0) continue;
        int n;
        while ((n = send(sock, sendbuffer, len, MSG_NOSIGNAL)) < 0 && errno == EINTR) {}
        if (n == len) {
            owed += len;
            return len;
        }
        link_down();
    }
    return 0;
}

int zyUSBAdv_ReadData(int pipenum, unsigned char *recbuffer, int len, int waittime)
{
    (void)pipenum;
    if (sock < 0) return 0;
    drop_stale(len, waittime);
    if (sock < 0) return 0;
    int got = recv_for(recbuffer, len, waittime);
    return got < 0 ? 0 : got;
}

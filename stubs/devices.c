/*
 * Stand-in for the handheld's devices: the cesium magnetometer on COM2 and the GPS receiver on
 * COM11. It makes two pseudo-terminals, links their slave ends as COM2 and COM11 in the working
 * folder, and answers as the devices do:
 *   magnetometer: "@..." up to CR is stored as its settings, "?" answers them and CR, 14 zero
 *                 bytes (the reset) forget them, "R" answers the next line of the readings file
 *                 and CR, going round at its end;
 *   GPS: once a second the next fix of the NMEA file (its lines up to and including a $GPGGA
 *        line), each line ending CR LF, going round at its end.
 * Usage: devices [readings-file [nmea-file]]   (default: the samples beside this source)
 * It runs until killed.
 */
#define _GNU_SOURCE
#include <fcntl.h>
#include <poll.h>
#include <signal.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

static char **readings, **fixes;
static int readingCount, fixCount;

/* Reads a file's lines; with groupGGA, joins lines into fixes that end at a $GPGGA line. */
static char **loadLines(const char *path, int groupGGA, int *count)
{
    FILE *f = fopen(path, "r");
    char line[512], group[4096] = "";
    char **out = NULL;
    *count = 0;
    if (!f) { perror(path); exit(1); }
    while (fgets(line, sizeof line, f)) {
        line[strcspn(line, "\r\n")] = 0;
        if (!*line) continue;
        if (groupGGA) {
            strncat(group, line, sizeof group - strlen(group) - 3);
            strcat(group, "\r\n");
            if (strncmp(line, "$GPGGA", 6) != 0) continue;
        }
        out = realloc(out, sizeof(char *) * (*count + 1));
        out[(*count)++] = strdup(groupGGA ? group : line);
        group[0] = 0;
    }
    fclose(f);
    if (*count == 0) { fprintf(stderr, "%s: no data\n", path); exit(1); }
    return out;
}

/* Opens a pseudo-terminal, links its slave as name, keeps the slave open in raw mode. */
static int openPort(const char *name)
{
    int master = posix_openpt(O_RDWR | O_NOCTTY);
    struct termios t;
    if (master < 0 || grantpt(master) || unlockpt(master)) { perror("pty"); exit(1); }
    int slave = open(ptsname(master), O_RDWR | O_NOCTTY);
    tcgetattr(slave, &t);
    cfmakeraw(&t);
    tcsetattr(slave, TCSANOW, &t);
    unlink(name);
    if (symlink(ptsname(master), name)) { perror(name); exit(1); }
    fcntl(master, F_SETFL, O_NONBLOCK);
    return master;
}

static void sendText(int fd, const char *text)
{
    if (write(fd, text, strlen(text)) < 0) { /* nobody reads: the data is dropped */ }
}

int main(int argc, char **argv)
{
    char settings[256] = "", collecting[256];
    int collectLen = -1, zeros = 0, nextReading = 0, nextFix = 0;
    struct timespec last = {0, 0}, now;

    readings = loadLines(argc > 1 ? argv[1] : STUBS_DIR "/readings.txt", 0, &readingCount);
    fixes = loadLines(argc > 2 ? argv[2] : STUBS_DIR "/gps.nmea", 1, &fixCount);
    signal(SIGPIPE, SIG_IGN);
    int mag = openPort("COM2"), gps = openPort("COM11");

    for (;;) {
        struct pollfd p[2] = {{mag, POLLIN, 0}, {gps, POLLIN, 0}};
        poll(p, 2, 50);
        unsigned char buf[256];
        int n = (p[0].revents & POLLIN) ? read(mag, buf, sizeof buf) : 0;
        for (int i = 0; i < n; i++) {
            unsigned char c = buf[i];
            zeros = c == 0 ? zeros + 1 : 0;
            if (zeros == 14) { settings[0] = 0; zeros = 0; continue; }
            if (collectLen >= 0) {
                if (c == '\r') {
                    collecting[collectLen] = 0;
                    strcpy(settings, collecting);
                    collectLen = -1;
                } else if (collectLen < (int)sizeof collecting - 1) {
                    collecting[collectLen++] = c;
                }
            } else if (c == '@') {
                collecting[0] = '@';
                collectLen = 1;
            } else if (c == '?') {
                sendText(mag, settings);
                sendText(mag, "\r");
            } else if (c == 'R') {
                sendText(mag, readings[nextReading]);
                sendText(mag, "\r");
                nextReading = (nextReading + 1) % readingCount;
            }
        }
        if (p[1].revents & POLLIN) while (read(gps, buf, sizeof buf) > 0) ;
        clock_gettime(CLOCK_MONOTONIC, &now);
        if ((now.tv_sec - last.tv_sec) * 1000 + (now.tv_nsec - last.tv_nsec) / 1000000 >= 1000) {
            sendText(gps, fixes[nextFix]);
            nextFix = (nextFix + 1) % fixCount;
            last = now;
        }
    }
}

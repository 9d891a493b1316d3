/*
 * Stand-in for the maker's FastCom1.dll measuring library, written for Linux from its callers.
 * It keeps one GPSDATA and the current data file, reads the magnetometer on the port the
 * program hands it (one "R" request, one reply line), reads NMEA fixes from the GPS port,
 * projects them to UTM through PROJ, follows a course, and writes the data lines.
 */
#define _GNU_SOURCE
#include <fcntl.h>
#include <limits.h>
#include <math.h>
#include <poll.h>
#include <proj.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/statvfs.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

/* Field for field the layout of Module2.GPSDATA. */
typedef struct {
    int32_t UTC_Hour, UTC_Min, UTC_Sec, UTC_Milsec;
    double Lat, Lon, easting, northing;
    int32_t utmXZone, utmYZone;
    double H1, H2, H3, H4, Noise;
    int32_t OffTrack, DistanceLeft;
    double lat1, lon1, lat2, lon2;
    int32_t hCom1H1H2, hGPSComm, hCom3H3H4;
    int32_t NumOfSensors, FileUTMOrLL, FlagsDLLOut, MeasureThreadAlive, ThreadInterval, ValidReading;
    float Line, Station, Station_inc;
    int32_t AutoSTinc, MagMode, CycleTime;
    int32_t BackFromSleep, UsingGPS;
    int32_t Datum, dX, dY, dZ, FreeMemory, DivBy;
    int32_t hUI_Measure;
} GPSDATA;

static GPSDATA g;
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static FILE *dataFile;
static int dataHandle;
static pthread_t measureThread;
static int threadRunning, dataReady, firstOfRun = 1;
static double previousH1;
static char altitude[16] = "0", hdop[16] = "0";
static char gpsLine[512];
static int gpsLineLen;

/* The ellipsoids of ComboBoxEllipsoid, in its order: semi-major axis and inverse flattening. */
static const double ellipsoids[25][2] = {
    {6377563.396, 299.3249646}, {6377340.189, 299.3249646}, {6378160.0, 298.25},
    {6377397.155, 299.1528128}, {6377483.865, 299.1528128}, {6378206.4, 294.9786982},
    {6378249.145, 293.465}, {6377276.345, 300.8017}, {6377298.556, 300.8017},
    {6377301.243, 300.8017}, {6377295.664, 300.8017}, {6377304.063, 300.8017},
    {6377309.613, 300.8017}, {6378155.0, 298.3}, {6378200.0, 298.3}, {6378270.0, 297.0},
    {6378160.0, 298.247}, {6378388.0, 297.0}, {6378245.0, 298.3}, {6378137.0, 298.257222101},
    {6378160.0, 298.25}, {6378206.4, 294.9786982}, {6378137.0, 298.257222101},
    {6378135.0, 298.26}, {6378137.0, 298.257223563}};

static long long nowMs(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (long long)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
}

/* ---- UTM through PROJ ---- */

static PJ *utmOperation(int datum, int zone, int north)
{
    char def[160];
    if (datum < 0 || datum > 24) datum = 24;
    snprintf(def, sizeof def, "+proj=utm +zone=%d%s +a=%.4f +rf=%.9f", zone, north ? "" : " +south",
             ellipsoids[datum][0], ellipsoids[datum][1]);
    return proj_create(PJ_DEFAULT_CTX, def);
}

static void latLonToUTM(GPSDATA *p)
{
    int zone = (int)floor((p->Lon + 180.0) / 6.0) + 1;
    if (zone > 60) zone = 60;
    if (zone < 1) zone = 1;
    int north = p->Lat >= 0;
    PJ *P = utmOperation(p->Datum, zone, north);
    if (!P) return;
    PJ_COORD c = proj_coord(proj_torad(p->Lon), proj_torad(p->Lat), 0, 0);
    c = proj_trans(P, PJ_FWD, c);
    proj_destroy(P);
    p->easting = c.xy.x + p->dX;
    p->northing = c.xy.y + p->dY;
    p->utmXZone = zone;
    p->utmYZone = north;
}

int SelreliaLatLonToUTM(GPSDATA *p)
{
    latLonToUTM(p);
    pthread_mutex_lock(&lock);
    g.easting = p->easting; g.northing = p->northing;
    g.utmXZone = p->utmXZone; g.utmYZone = p->utmYZone;
    pthread_mutex_unlock(&lock);
    return 1;
}

int SelreliaUTMToLatLon(void)
{
    pthread_mutex_lock(&lock);
    PJ *P = utmOperation(g.Datum, g.utmXZone, g.utmYZone);
    if (P) {
        PJ_COORD c = proj_coord(g.easting, g.northing, 0, 0);
        c = proj_trans(P, PJ_INV, c);
        proj_destroy(P);
        g.lon2 = proj_todeg(c.lp.lam);
        g.lat2 = proj_todeg(c.lp.phi);
    }
    pthread_mutex_unlock(&lock);
    return P != NULL;
}

/* ---- course: cross-track and along-track on a sphere of 6371000 m ---- */

static void bearingDistance(double la1, double lo1, double la2, double lo2, double *d, double *b)
{
    double p1 = la1 * M_PI / 180, p2 = la2 * M_PI / 180, dl = (lo2 - lo1) * M_PI / 180;
    double c = sin(p1) * sin(p2) + cos(p1) * cos(p2) * cos(dl);
    *d = acos(c > 1 ? 1 : c < -1 ? -1 : c);
    *b = atan2(sin(dl) * cos(p2), cos(p1) * sin(p2) - sin(p1) * cos(p2) * cos(dl));
}

static void steer(GPSDATA *p)
{
    const double R = 6371000.0;
    double d12, b12, d13, b13;
    if (p->lat1 == 500 || p->lon1 == 500 || (p->lat2 == 0 && p->lon2 == 0)) return;
    bearingDistance(p->lat1, p->lon1, p->lat2, p->lon2, &d12, &b12);
    bearingDistance(p->lat1, p->lon1, p->Lat, p->Lon, &d13, &b13);
    double xt = asin(sin(d13) * sin(b13 - b12));
    double c = cos(d13) / cos(xt);
    double at = acos(c > 1 ? 1 : c < -1 ? -1 : c);
    if (cos(b13 - b12) < 0) at = -at;
    p->OffTrack = (int32_t)lround(xt * R);
    p->DistanceLeft = (int32_t)lround((d12 - at) * R);
}

/* ---- NMEA ---- */

static double degrees(const char *dm, const char *hemisphere)
{
    double v = atof(dm);
    double d = floor(v / 100.0);
    d += (v - d * 100.0) / 60.0;
    return (*hemisphere == 'S' || *hemisphere == 'W') ? -d : d;
}

/* Takes a GGA sentence with a fix into p; 1 if it was one. */
static int takeGGA(char *line, GPSDATA *p)
{
    char *f[16];
    int n = 0;
    if (strncmp(line, "$GPGGA,", 7) != 0) return 0;
    for (char *s = line; n < 16; ) {
        f[n++] = s;
        s = strchr(s, ',');
        if (!s) break;
        *s++ = 0;
    }
    if (n < 10 || atoi(f[6]) <= 0 || strlen(f[1]) < 6) return 0;
    p->UTC_Hour = (f[1][0] - '0') * 10 + f[1][1] - '0';
    p->UTC_Min = (f[1][2] - '0') * 10 + f[1][3] - '0';
    double sec = atof(f[1] + 4);
    p->UTC_Sec = (int)sec;
    p->UTC_Milsec = (int)lround((sec - p->UTC_Sec) * 1000);
    p->Lat = degrees(f[2], f[3]);
    p->Lon = degrees(f[4], f[5]);
    snprintf(hdop, sizeof hdop, "%s", f[8]);
    snprintf(altitude, sizeof altitude, "%s", f[9]);
    latLonToUTM(p);
    return 1;
}

/* Reads what the port holds, waiting up to ms, and takes the newest GGA with a fix into p. */
static int readFixes(int fd, GPSDATA *p, int ms, int stopAtFirst)
{
    long long deadline = nowMs() + ms;
    int found = 0;
    if (fd <= 0) return 0;
    for (;;) {
        char *nl;
        while ((nl = memchr(gpsLine, '\n', gpsLineLen)) != NULL) {
            *nl = 0;
            if (nl > gpsLine && nl[-1] == '\r') nl[-1] = 0;
            found |= takeGGA(gpsLine, p);
            gpsLineLen -= (int)(nl + 1 - gpsLine);
            memmove(gpsLine, nl + 1, gpsLineLen);
        }
        if (gpsLineLen == (int)sizeof gpsLine) gpsLineLen = 0;
        if (found && stopAtFirst) return 1;
        long long left = deadline - nowMs();
        struct pollfd pf = { fd, POLLIN, 0 };
        if (poll(&pf, 1, left > 0 ? (int)left : 0) <= 0 || !(pf.revents & POLLIN)) return found;
        int r = read(fd, gpsLine + gpsLineLen, sizeof gpsLine - gpsLineLen);
        if (r <= 0) return found;
        gpsLineLen += r;
    }
}

/* Copies a fix's time, position and projection. */
static void takeFix(GPSDATA *to, const GPSDATA *fix)
{
    to->UTC_Hour = fix->UTC_Hour; to->UTC_Min = fix->UTC_Min;
    to->UTC_Sec = fix->UTC_Sec; to->UTC_Milsec = fix->UTC_Milsec;
    to->Lat = fix->Lat; to->Lon = fix->Lon;
    to->easting = fix->easting; to->northing = fix->northing;
    to->utmXZone = fix->utmXZone; to->utmYZone = fix->utmYZone;
}

int SelreliaReadGPS(int h, GPSDATA *p)
{
    GPSDATA fix;
    pthread_mutex_lock(&lock);
    fix = *p;
    pthread_mutex_unlock(&lock);
    if (!readFixes(h, &fix, 1500, 1)) return 0;
    pthread_mutex_lock(&lock);
    takeFix(&g, &fix);
    takeFix(p, &fix);
    pthread_mutex_unlock(&lock);
    return 1;
}

/* ---- one reading ---- */

static int readMagLine(int fd, char *line, int size)
{
    int len = 0;
    long long deadline = nowMs() + 500;
    if (fd <= 0) return 0;
    tcflush(fd, TCIFLUSH);
    if (write(fd, "R", 1) != 1) return 0;
    for (;;) {
        long long left = deadline - nowMs();
        struct pollfd pf = { fd, POLLIN, 0 };
        if (left <= 0 || poll(&pf, 1, (int)left) <= 0 || !(pf.revents & POLLIN)) return 0;
        char c;
        if (read(fd, &c, 1) != 1) return 0;
        if (c == '\r' || c == '\n') {
            if (len == 0) continue;
            line[len] = 0;
            return 1;
        }
        if (len < size - 1) line[len++] = c;
    }
}

static void writeDataLine(int newFix)
{
    char out[512];
    int n = 0;
    if (!dataFile) return;
    if (g.UsingGPS == 1 && newFix) {
        if (g.FileUTMOrLL == 0) n += snprintf(out + n, sizeof out - n, "%.6f,%.6f", g.Lat, g.Lon);
        else if (g.FileUTMOrLL == 1) n += snprintf(out + n, sizeof out - n, "%.2f,%.2f", g.easting, g.northing);
        else n += snprintf(out + n, sizeof out - n, "%.3f,%.3f", g.Line, g.Station);
    } else if (g.UsingGPS == 1) {
        n += snprintf(out + n, sizeof out - n, "*,*");
    } else {
        n += snprintf(out + n, sizeof out - n, "%.3f,%.3f", g.Line, g.Station);
    }
    if (g.UsingGPS == 1 && g.NumOfSensors <= 2) n += snprintf(out + n, sizeof out - n, ",%s,%s", altitude, hdop);
    n += snprintf(out + n, sizeof out - n, ",%.3f", g.H1);
    if (g.NumOfSensors >= 2) n += snprintf(out + n, sizeof out - n, ",%.3f", g.H2);
    if (g.NumOfSensors >= 3) n += snprintf(out + n, sizeof out - n, ",%.3f,%.3f", g.H3, g.H4);
    n += snprintf(out + n, sizeof out - n, ",%.3f,", g.Noise);
    if (g.UsingGPS == 1) {
        n += snprintf(out + n, sizeof out - n, "%02d:%02d:%05.2f\r\n", g.UTC_Hour, g.UTC_Min,
                      g.UTC_Sec + g.UTC_Milsec / 1000.0);
    } else {
        struct timespec ts;
        struct tm tm;
        clock_gettime(CLOCK_REALTIME, &ts);
        localtime_r(&ts.tv_sec, &tm);
        n += snprintf(out + n, sizeof out - n, "%02d:%02d:%05.2f\r\n", tm.tm_hour, tm.tm_min,
                      tm.tm_sec + ts.tv_nsec / 1e9);
    }
    fwrite(out, 1, n, dataFile);
    fflush(dataFile);
}

static void reading(int inThread)
{
    char line[256];
    double h[4] = {0, 0, 0, 0};
    GPSDATA fix;
    int count = 0, newFix = 0;

    pthread_mutex_lock(&lock);
    int magFd = g.hCom1H1H2, gpsFd = g.hGPSComm, sensors = g.NumOfSensors, usingGPS = g.UsingGPS;
    fix = g;
    pthread_mutex_unlock(&lock);

    int valid = readMagLine(magFd, line, sizeof line);
    if (valid) {
        for (char *s = line; count < 4 && count < sensors && *s; count++) {
            char *end;
            h[count] = strtod(s, &end);
            if (end == s) break;
            s = end;
            while (*s == ',' || *s == ' ') s++;
        }
    }
    if (usingGPS == 1) newFix = readFixes(gpsFd, &fix, 0, 0);

    pthread_mutex_lock(&lock);
    g.ValidReading = valid;
    if (valid) {
        g.H1 = h[0]; g.H2 = h[1]; g.H3 = h[2]; g.H4 = h[3];
        g.Noise = firstOfRun ? 0 : fabs(h[0] - previousH1);
        previousH1 = h[0];
        firstOfRun = 0;
    }
    if (newFix) {
        takeFix(&g, &fix);
        steer(&g);
    }
    if (inThread && g.AutoSTinc == 1 && g.UsingGPS == 0) g.Station += g.Station_inc;
    writeDataLine(newFix);
    pthread_mutex_unlock(&lock);
}

int SelreliaStopAndGoRead(void)
{
    reading(0);
    return 1;
}

/* ---- the measuring thread and its handshake with the UI ---- */

static int alive(void)
{
    pthread_mutex_lock(&lock);
    int a = g.MeasureThreadAlive;
    pthread_mutex_unlock(&lock);
    return a;
}

static void *measureLoop(void *unused)
{
    while (alive()) {
        reading(1);
        pthread_mutex_lock(&lock);
        dataReady = 1;
        pthread_mutex_unlock(&lock);
        for (;;) {
            pthread_mutex_lock(&lock);
            int waiting = dataReady && g.MeasureThreadAlive;
            pthread_mutex_unlock(&lock);
            if (!waiting) break;
            usleep(2000);
        }
        pthread_mutex_lock(&lock);
        long long until = nowMs() + (g.ThreadInterval > 0 ? g.ThreadInterval : 0);
        pthread_mutex_unlock(&lock);
        while (alive() && nowMs() < until) usleep(2000);
    }
    return NULL;
}

int SelreliaStartMeasureThread(GPSDATA *p)
{
    if (threadRunning) {
        pthread_join(measureThread, NULL);
        threadRunning = 0;
    }
    pthread_mutex_lock(&lock);
    g = *p;
    g.MeasureThreadAlive = p->MeasureThreadAlive = 1;
    dataReady = 0;
    firstOfRun = 1;
    pthread_mutex_unlock(&lock);
    threadRunning = pthread_create(&measureThread, NULL, measureLoop, NULL) == 0;
    return threadRunning;
}

int SelreliaCheckDataReadyForUI(void)
{
    pthread_mutex_lock(&lock);
    int r = dataReady;
    pthread_mutex_unlock(&lock);
    return r;
}

int SelreliaSyncAndResumeDataThreadFromUI(void)
{
    pthread_mutex_lock(&lock);
    dataReady = 0;
    pthread_mutex_unlock(&lock);
    return 1;
}

int SelreliaSetSetupInfo(GPSDATA *p)
{
    pthread_mutex_lock(&lock);
    g = *p;
    pthread_mutex_unlock(&lock);
    if (threadRunning && !p->MeasureThreadAlive) {
        pthread_join(measureThread, NULL);
        threadRunning = 0;
        dataReady = 0;
    }
    return 1;
}

int SelreliaGetDataInfo(GPSDATA *p)
{
    pthread_mutex_lock(&lock);
    *p = g;
    pthread_mutex_unlock(&lock);
    return 1;
}

int SelreliaIncStation(void)
{
    pthread_mutex_lock(&lock);
    g.Station += g.Station_inc;
    pthread_mutex_unlock(&lock);
    return 1;
}

/* ---- the data file ---- */

int SelreliaOpenFile(const char *path)
{
    char host[1024];
    size_t i;
    for (i = 0; path[i] && i + 1 < sizeof host; i++) host[i] = path[i] == '\\' ? '/' : path[i];
    host[i] = 0;
    FILE *f = fopen(host, "ab");
    if (!f) return -1;
    pthread_mutex_lock(&lock);
    if (dataFile) fclose(dataFile);
    dataFile = f;
    dataHandle = dataHandle % 1000 + 1;
    int h = dataHandle;
    pthread_mutex_unlock(&lock);
    return h;
}

int SelreliaWriteFile(const unsigned char *bytes, int n)
{
    pthread_mutex_lock(&lock);
    int written = dataFile ? (int)fwrite(bytes, 1, n, dataFile) : 0;
    if (dataFile) fflush(dataFile);
    pthread_mutex_unlock(&lock);
    return written;
}

int SelreliaCloseFile(int h)
{
    pthread_mutex_lock(&lock);
    if (dataFile) fclose(dataFile);
    dataFile = NULL;
    pthread_mutex_unlock(&lock);
    return 1;
}

int SelreliaZeroFileHandle(void) { return SelreliaCloseFile(0); }

/* ---- storage ---- */

int SelreliaMemoryFull(void)
{
    struct statvfs s;
    if (statvfs("/TempMag Data", &s) != 0) return 0;
    unsigned long long free_ = (unsigned long long)s.f_bavail * s.f_frsize;
    return free_ > INT_MAX ? INT_MAX : (int)free_;
}

int SelreliaStorageCardInfo(void)
{
    struct statvfs s;
    if (statvfs("/DiskOnChip", &s) != 0 || s.f_blocks == 0) return 0;
    return (int)((unsigned long long)s.f_bavail * 100 / s.f_blocks);
}

/* ---- the handheld's hardware: nothing to do here ---- */

int SelreliaSetAppearance(void) { return 1; }
int SelreliaSetCursor(int x, int y) { return 1; }
int SelreliaRunAudio(int x) { return 1; }
int SelreliaSyncToRTC(void) { return 1; }
int SelreliaSetupGPS(int hFile, int gpscom) { return 1; }
int HookEXT_INT(int h) { return h > 0 && fcntl(h, F_GETFD) != -1; }

/*
 * shim.c - a stand-in for two things Windows gives a program and Mono 6.8 on Linux does not.
 * It is loaded with LD_PRELOAD into the mono process that runs Limnigraf2007 (stubs/baslat.sh).
 *
 * (a) Serial port on a pseudo-terminal.  Mono's SerialPort.Open sets and reads the modem lines
 *     (DTR, RTS, ...) with ioctl TIOCMGET / TIOCMSET / TIOCMBIS / TIOCMBIC.  A pty has no modem
 *     lines and answers ENOTTY ("Inappropriate ioctl for device"), so Open throws.  Here those
 *     requests on a pty are answered from bits kept per file descriptor, as a real port would
 *     (CTS, DSR and CD are shown on, as if a device were attached).
 *
 * (b) Opening a document with Process.Start (UseShellExecute).  On Windows the shell opens
 *     "report.txt" or "Rendadex5.pdf" with the program associated with the file type.  Mono 6.8
 *     first tries to run the document itself; for a file without the execute bit it gives up
 *     with Win32Exception "Access denied" and never calls xdg-open.  Here a document (an existing
 *     regular file without the execute bit, with a document extension) is reported as
 *     executable to access(X_OK), and when Mono then execs it the exec is turned into
 *     "xdg-open <file>", found on PATH (baslat.sh puts stubs/kabuk first, whose xdg-open is the
 *     stand-in viewer stubs/goruntule).  A missing file still fails as on Windows.
 *
 * Build: gcc -shared -fPIC -O2 -o shim.so shim.c -ldl
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <termios.h>
#include <unistd.h>

/* ---------- (a) modem lines on a pty ---------- */

#define EN_COK_FD 4096
static int hat_bitleri[EN_COK_FD];      /* modem line bits per fd */
static unsigned char hat_var[EN_COK_FD]; /* 1 once the fd has stored bits */

static int pty_mi(int fd)
{
    struct stat st;
    if (fd < 0 || fstat(fd, &st) != 0 || !S_ISCHR(st.st_mode))
        return 0;
    /* Unix98 pty slaves (/dev/pts/N) have majors 136-143, the master (/dev/ptmx) 5:2 */
    unsigned int ana = major(st.st_rdev);
    if (ana >= 136 && ana <= 143)
        return 1;
    if (ana == 5 && minor(st.st_rdev) == 2)
        return 1;
    return 0;
}

typedef int (*ioctl_t)(int, unsigned long, void *);

int ioctl(int fd, unsigned long istek, ...)
{
    static ioctl_t gercek_ioctl;
    va_list ap;
    va_start(ap, istek);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!gercek_ioctl)
        gercek_ioctl = (ioctl_t)dlsym(RTLD_NEXT, "ioctl");

    int sonuc = gercek_ioctl(fd, istek, arg);
    if (sonuc == 0 || (errno != ENOTTY && errno != EINVAL))
        return sonuc;
    if (istek != TIOCMGET && istek != TIOCMSET && istek != TIOCMBIS && istek != TIOCMBIC)
        return sonuc;
    if (fd >= EN_COK_FD || !pty_mi(fd))
        return sonuc;

    if (!hat_var[fd]) {
        hat_bitleri[fd] = 0;
        hat_var[fd] = 1;
    }
    int *deger = (int *)arg;
    switch (istek) {
    case TIOCMGET:
        if (!deger) { errno = EFAULT; return -1; }
        *deger = hat_bitleri[fd] | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
        break;
    case TIOCMSET:
        if (!deger) { errno = EFAULT; return -1; }
        hat_bitleri[fd] = *deger;
        break;
    case TIOCMBIS:
        if (!deger) { errno = EFAULT; return -1; }
        hat_bitleri[fd] |= *deger;
        break;
    case TIOCMBIC:
        if (!deger) { errno = EFAULT; return -1; }
        hat_bitleri[fd] &= ~*deger;
        break;
    }
    errno = 0;
    return 0;
}

/* ---------- (b) opening documents ---------- */

/* the documents the program opens: its .txt reports and the manual Rendadex5.pdf */
static const char *belge_uzantilari[] = { ".txt", ".pdf", NULL };

typedef int (*stat_t)(const char *, struct stat *);

static int gercek_stat(const char *yol, struct stat *st)
{
    static stat_t fn;
    if (!fn)
        fn = (stat_t)dlsym(RTLD_NEXT, "stat");
    return fn(yol, st);
}

/* an existing regular file without any execute bit whose name ends in a document extension */
static int belge_mi(const char *yol)
{
    struct stat st;
    if (!yol || gercek_stat(yol, &st) != 0 || !S_ISREG(st.st_mode))
        return 0;
    if (st.st_mode & (S_IXUSR | S_IXGRP | S_IXOTH))
        return 0;
    const char *nokta = strrchr(yol, '.');
    if (!nokta || strchr(nokta, '/'))
        return 0;
    for (int i = 0; belge_uzantilari[i]; i++)
        if (strcasecmp(nokta, belge_uzantilari[i]) == 0)
            return 1;
    return 0;
}

typedef int (*access_t)(const char *, int);
/*
 * A Windows path such as "C:\Limdat\r.txt" is written by Mono 6.8 as a file of exactly that
 * name in the working folder, but Process.Start turns it into "/Limdat/r.txt" (drive dropped,
 * backslashes turned).  For such a missing absolute path, the document of the Windows name in
 * the working folder ("C:\Limdat\r.txt", or "C:/Limdat/r.txt" as folders) is used instead.
 * Writes the found path to hedef and returns 1.
 */
static int windows_yolu_bul(const char *yol, char *hedef, size_t boy)
{
    struct stat st;
    if (!yol || yol[0] != '/' || gercek_stat(yol, &st) == 0 || errno != ENOENT)
        return 0;
    if (strlen(yol) + 3 > boy)
        return 0;
    snprintf(hedef, boy, "C:%s", yol);
    for (char *c = hedef + 2; *c; c++)
        if (*c == '/')
            *c = '\\';
    if (belge_mi(hedef))
        return 1;
    snprintf(hedef, boy, "C:%s", yol);
    return belge_mi(hedef);
}

int access(const char *yol, int kip)
{
    static access_t gercek_access;
    if (!gercek_access)
        gercek_access = (access_t)dlsym(RTLD_NEXT, "access");
    int sonuc = gercek_access(yol, kip);
    if (sonuc != 0) {
        int hata = errno;
        char esdeger[4096];
        if (((kip & X_OK) && belge_mi(yol)) || windows_yolu_bul(yol, esdeger, sizeof esdeger)) {
            errno = 0;
            return 0;
        }
        errno = hata;
    }
    return sonuc;
}

int stat(const char *yol, struct stat *st)
{
    int sonuc = gercek_stat(yol, st);
    if (sonuc != 0 && errno == ENOENT) {
        char esdeger[4096];
        if (windows_yolu_bul(yol, esdeger, sizeof esdeger))
            return gercek_stat(esdeger, st);
        errno = ENOENT;
    }
    return sonuc;
}

/* the viewer: the first xdg-open on PATH */
static int goruntuleyici_bul(char *hedef, size_t boy)
{
    const char *yol = getenv("PATH");
    if (!yol)
        return 0;
    char *kopya = strdup(yol);
    if (!kopya)
        return 0;
    int bulundu = 0;
    for (char *dizin = strtok(kopya, ":"); dizin; dizin = strtok(NULL, ":")) {
        snprintf(hedef, boy, "%s/xdg-open", *dizin ? dizin : ".");
        struct stat st;
        if (stat(hedef, &st) == 0 && S_ISREG(st.st_mode) && (st.st_mode & S_IXUSR)) {
            bulundu = 1;
            break;
        }
    }
    free(kopya);
    return bulundu;
}

typedef int (*execve_t)(const char *, char *const[], char *const[]);

int execve(const char *yol, char *const argv[], char *const envp[])
{
    static execve_t gercek_execve;
    if (!gercek_execve)
        gercek_execve = (execve_t)dlsym(RTLD_NEXT, "execve");
    char esdeger[4096], tam[8192];
    const char *belge = NULL;
    if (belge_mi(yol))
        belge = yol;
    else if (windows_yolu_bul(yol, esdeger, sizeof esdeger))
        belge = esdeger;
    if (belge) {
        char goruntuleyici[4096];
        if (belge[0] != '/') {
            char cwd[4096];
            if (getcwd(cwd, sizeof cwd)) {
                snprintf(tam, sizeof tam, "%s/%s", cwd, belge);
                belge = tam;
            }
        }
        if (goruntuleyici_bul(goruntuleyici, sizeof goruntuleyici)) {
            char *yeni_argv[] = { goruntuleyici, (char *)belge, NULL };
            return gercek_execve(goruntuleyici, yeni_argv, envp);
        }
    }
    return gercek_execve(yol, argv, envp);
}

int execv(const char *yol, char *const argv[])
{
    extern char **environ;
    return execve(yol, argv, environ);
}

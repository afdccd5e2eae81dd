/* Stand-in for the Win32 calls of the program (kernel32, user32, shell32), which do not exist
 * under Mono on Linux. part.exe.config maps the three DLL names to this library.
 * SetProcessWorkingSetSize trims the heap; RegisterHotKey and UnregisterHotKey only report
 * success, as X11 has no such global hotkeys; SHFileOperationW (shell32 has only the A and W
 * forms) with FO_DELETE moves each file into the freedesktop trash. */
#define _GNU_SOURCE
#include <errno.h>
#include <limits.h>
#include <malloc.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

int SetProcessWorkingSetSize(void *process, intptr_t min, intptr_t max)
{
    malloc_trim(0);
    return 1;
}

int RegisterHotKey(void *hwnd, int id, unsigned modifiers, unsigned key) { return 1; }

int UnregisterHotKey(void *hwnd, int id) { return 1; }

#define FO_DELETE 3

typedef struct {
    void *hwnd;
    unsigned wFunc;
    const uint16_t *pFrom, *pTo;
    uint16_t fFlags;
    int fAnyOperationsAborted;
    void *hNameMappings;
    const uint16_t *lpszProgressTitle;
} SHFILEOPSTRUCTW;

/* One UTF-16 string to UTF-8, with Windows' "\" turned into "/"; returns the next string. */
static const uint16_t *utf8_path(const uint16_t *s, char *out, size_t size)
{
    size_t n = 0;
    for (; *s; s++) {
        uint32_t c = *s;
        if (c >= 0xD800 && c < 0xDC00 && s[1] >= 0xDC00 && s[1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (*++s - 0xDC00);
        if (c == '\\') c = '/';
        if (n + 4 >= size) break;
        if (c < 0x80) out[n++] = c;
        else if (c < 0x800) { out[n++] = 0xC0 | c >> 6; out[n++] = 0x80 | (c & 0x3F); }
        else if (c < 0x10000) { out[n++] = 0xE0 | c >> 12; out[n++] = 0x80 | (c >> 6 & 0x3F); out[n++] = 0x80 | (c & 0x3F); }
        else { out[n++] = 0xF0 | c >> 18; out[n++] = 0x80 | (c >> 12 & 0x3F); out[n++] = 0x80 | (c >> 6 & 0x3F); out[n++] = 0x80 | (c & 0x3F); }
    }
    out[n] = 0;
    return s + 1;
}

static int copy_file(const char *from, const char *to)
{
    FILE *in = fopen(from, "rb"), *out = in ? fopen(to, "wb") : NULL;
    char buf[65536];
    size_t n;
    int ok = in && out;
    while (ok && (n = fread(buf, 1, sizeof buf, in)) > 0)
        ok = fwrite(buf, 1, n, out) == n;
    if (in) fclose(in);
    if (out && fclose(out)) ok = 0;
    return ok && unlink(from) == 0 ? 0 : -1;
}

static int trash(const char *path)
{
    char dir[PATH_MAX], files[PATH_MAX], info[PATH_MAX], target[PATH_MAX], full[PATH_MAX], stamp[32];
    const char *data = getenv("XDG_DATA_HOME"), *base = strrchr(path, '/');
    struct stat st;
    time_t now = time(NULL);
    FILE *f;
    int i;

    if (!realpath(path, full)) return -1;
    base = base ? base + 1 : path;
    if (data && *data) snprintf(dir, sizeof dir, "%s/Trash", data);
    else snprintf(dir, sizeof dir, "%s/.local/share/Trash", getenv("HOME"));
    snprintf(files, sizeof files, "%s/files", dir);
    snprintf(info, sizeof info, "%s/info", dir);
    for (char *p = files + 1; *p; p++)
        if (*p == '/') { *p = 0; mkdir(files, 0700); *p = '/'; }
    mkdir(files, 0700);
    mkdir(info, 0700);
    /* A name already in the trash gets a number: Note.mdb, Note.2.mdb, ... */
    for (i = 1; ; i++) {
        const char *dot = strrchr(base, '.');
        int stem = dot && dot != base ? (int)(dot - base) : (int)strlen(base);
        char name[NAME_MAX + 1];
        if (i == 1) snprintf(name, sizeof name, "%s", base);
        else snprintf(name, sizeof name, "%.*s.%d%s", stem, base, i, base + stem);
        snprintf(target, sizeof target, "%s/%s", files, name);
        if (lstat(target, &st) != 0) {
            char infofile[PATH_MAX];
            snprintf(infofile, sizeof infofile, "%s/%s.trashinfo", info, name);
            if (!(f = fopen(infofile, "wx"))) continue;
            strftime(stamp, sizeof stamp, "%Y-%m-%dT%H:%M:%S", localtime(&now));
            fprintf(f, "[Trash Info]\nPath=");
            for (const unsigned char *p = (const unsigned char *)full; *p; p++)
                if (*p == '/' || *p == '.' || *p == '-' || *p == '_' || (*p >= '0' && *p <= '9') || ((*p | 32) >= 'a' && (*p | 32) <= 'z')) fputc(*p, f);
                else fprintf(f, "%%%02X", *p);
            fprintf(f, "\nDeletionDate=%s\n", stamp);
            fclose(f);
            if (rename(full, target) == 0 || (errno == EXDEV && copy_file(full, target) == 0)) return 0;
            unlink(infofile);
            return -1;
        }
    }
}

int SHFileOperationW(SHFILEOPSTRUCTW *op)
{
    char path[PATH_MAX];
    const uint16_t *s = op->pFrom;
    int failed = 0;
    if (op->wFunc != FO_DELETE || !s) return 1;
    while (*s) {
        s = utf8_path(s, path, sizeof path);
        if (trash(path) != 0) failed = 1;
    }
    op->fAnyOperationsAborted = 0;
    return failed;
}

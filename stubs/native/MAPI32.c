/* Stand-in for MAPI32.dll, the user's mail client behind Simple MAPI: MAPISendMail only.
   Each message it is handed goes into a new folder under $ETOOLS_MAPI_OUTBOX (default: the
   folder "MapiOutbox" beside the program): message.txt (recipients, subject, body) and a copy
   of each attachment. Nothing is sent.
   The structs have the Win32 layout: ULONG/FLAGS are 32-bit (VB Integer), pointers and
   LHANDLE/ULONG_PTR are 8 bytes on 64-bit Linux (VB IntPtr, or String for the LPSTR fields). */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

typedef struct {
    uint32_t ulReserved, ulRecipClass; /* 0 originator, 1 To, 2 Cc, 3 Bcc */
    char *lpszName, *lpszAddress;
    uint32_t ulEIDSize;
    void *lpEntryID;
} MapiRecipDesc;

typedef struct {
    uint32_t ulReserved, flFlags, nPosition;
    char *lpszPathName, *lpszFileName;
    void *lpFileType;
} MapiFileDesc;

typedef struct {
    uint32_t ulReserved;
    char *lpszSubject, *lpszNoteText, *lpszMessageType, *lpszDateReceived, *lpszConversationID;
    uint32_t flFlags;
    MapiRecipDesc *lpOriginator;
    uint32_t nRecipCount;
    MapiRecipDesc *lpRecips;
    uint32_t nFileCount;
    MapiFileDesc *lpFiles;
} MapiMessage;

#define SUCCESS_SUCCESS 0
#define MAPI_E_FAILURE 2
#define MAPI_E_ATTACHMENT_NOT_FOUND 11
#define MAPI_E_ATTACHMENT_WRITE_FAILURE 13

static const char *str(const char *s) { return s ? s : ""; }

static void write_recip(FILE *f, const char *field, const MapiRecipDesc *r)
{
    fprintf(f, "%s: %s", field, str(r->lpszName));
    if (r->lpszAddress && *r->lpszAddress) fprintf(f, " <%s>", r->lpszAddress);
    fputc('\n', f);
}

/* The program builds Windows paths with "\". */
static void to_slashes(char *p) { for (; *p; p++) if (*p == '\\') *p = '/'; }

static int copy_file(const char *from, const char *to)
{
    char buf[65536];
    size_t n;
    FILE *in = fopen(from, "rb"), *out;
    if (!in) return MAPI_E_ATTACHMENT_NOT_FOUND;
    out = fopen(to, "wb");
    if (!out) { fclose(in); return MAPI_E_ATTACHMENT_WRITE_FAILURE; }
    while ((n = fread(buf, 1, sizeof buf, in)) > 0)
        if (fwrite(buf, 1, n, out) != n) break;
    n = ferror(in) || ferror(out);
    fclose(in);
    if (fclose(out) != 0 || n) return MAPI_E_ATTACHMENT_WRITE_FAILURE;
    return SUCCESS_SUCCESS;
}

uint32_t MAPISendMail(uintptr_t session, uintptr_t uiParam, MapiMessage *msg, uint32_t flags, uint32_t reserved)
{
    static const char *fields[] = { "From", "To", "Cc", "Bcc" };
    static unsigned counter;
    char outbox[4096], dir[4300], path[8400], src[4096];
    const char *env = getenv("ETOOLS_MAPI_OUTBOX");
    Dl_info info;
    time_t now = time(NULL);
    struct tm tm;
    FILE *f;
    uint32_t i;
    int rc;

    if (msg == NULL) return MAPI_E_FAILURE;
    if (env && *env) {
        snprintf(outbox, sizeof outbox, "%s", env);
    } else {
        char *slash;
        if (!dladdr((void *)MAPISendMail, &info) || !info.dli_fname) return MAPI_E_FAILURE;
        snprintf(outbox, sizeof outbox, "%s", info.dli_fname);
        slash = strrchr(outbox, '/');
        if (slash) slash[1] = '\0'; else strcpy(outbox, "./");
        strncat(outbox, "MapiOutbox", sizeof outbox - strlen(outbox) - 1);
    }
    if (mkdir(outbox, 0777) != 0 && errno != EEXIST) return MAPI_E_FAILURE;

    localtime_r(&now, &tm);
    do {
        snprintf(dir, sizeof dir, "%s/%04d%02d%02d-%02d%02d%02d-%d-%u", outbox, tm.tm_year + 1900,
                 tm.tm_mon + 1, tm.tm_mday, tm.tm_hour, tm.tm_min, tm.tm_sec, (int)getpid(), ++counter);
    } while ((rc = mkdir(dir, 0777)) != 0 && errno == EEXIST);
    if (rc != 0) return MAPI_E_FAILURE;

    snprintf(path, sizeof path, "%s/message.txt", dir);
    if (!(f = fopen(path, "w"))) return MAPI_E_FAILURE;
    if (msg->lpOriginator) write_recip(f, fields[0], msg->lpOriginator);
    for (i = 0; i < msg->nRecipCount && msg->lpRecips; i++) {
        uint32_t c = msg->lpRecips[i].ulRecipClass;
        write_recip(f, fields[c <= 3 ? c : 1], &msg->lpRecips[i]);
    }
    fprintf(f, "Subject: %s\n", str(msg->lpszSubject));
    rc = SUCCESS_SUCCESS;
    for (i = 0; i < msg->nFileCount && msg->lpFiles; i++) {
        const MapiFileDesc *a = &msg->lpFiles[i];
        const char *name;
        if (!a->lpszPathName || !*a->lpszPathName) { rc = MAPI_E_ATTACHMENT_NOT_FOUND; break; }
        snprintf(src, sizeof src, "%s", a->lpszPathName);
        to_slashes(src);
        name = (a->lpszFileName && *a->lpszFileName) ? a->lpszFileName : src;
        if (strrchr(name, '/')) name = strrchr(name, '/') + 1;
        if (strrchr(name, '\\')) name = strrchr(name, '\\') + 1;
        fprintf(f, "Attachment: %s\n", name);
        snprintf(path, sizeof path, "%s/%s", dir, name);
        if ((rc = copy_file(src, path)) != SUCCESS_SUCCESS) break;
    }
    fprintf(f, "\n%s", str(msg->lpszNoteText));
    if (fclose(f) != 0 && rc == SUCCESS_SUCCESS) rc = MAPI_E_FAILURE;
    return rc;
}

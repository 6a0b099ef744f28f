/* Stand-in for SCHECK.dll, the SmartCheck check engine: a plain stand-in for the outside
 * SmartCheck service with the five functions the program calls, every answer computed from the
 * input. Built as libSCHECK.so, which Mono loads for Lib "SCHECK.dll":
 *     gcc -shared -fPIC -o libSCHECK.so scheck.c
 * A VB Declare without a charset passes strings as Ansi, which Mono hands over as UTF-8, and a
 * Boolean as a 4-byte int. Everything written is plain ASCII, which code page 949 reads unchanged.
 * Result lines end in CR LF. The excluded check codes of a hospital are kept in
 * $SCHECK_STATE_DIR/scheck-exceptions-<ykiho>.txt (/tmp when the variable is unset), one line
 * code|kind|user|message|rule each. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

static int blank(const char *s)
{
    while (s && *s == ' ') s++;
    return !s || !*s;
}

/* 0, or the code for a missing care-institution code (887), ID (993) or password (994). */
static int login_code(const char *ykiho, const char *id, const char *pw)
{
    if (blank(ykiho)) return 887;
    if (blank(id)) return 993;
    if (blank(pw)) return 994;
    return 0;
}

/* The program passes Windows paths ("...\temp\x.txt"). */
static FILE *open_path(const char *path, const char *mode)
{
    char p[4096];
    size_t i;
    if (blank(path) || strlen(path) >= sizeof p) return NULL;
    for (i = 0; path[i]; i++) p[i] = path[i] == '\\' ? '/' : path[i];
    p[i] = 0;
    return fopen(p, mode);
}

static void store_path(const char *ykiho, char *out, size_t size)
{
    const char *dir = getenv("SCHECK_STATE_DIR");
    size_t n = (size_t)snprintf(out, size, "%s/scheck-exceptions-", blank(dir) ? "/tmp" : dir);
    for (; *ykiho && n + 5 < size; ykiho++)
        if (isalnum((unsigned char)*ykiho)) out[n++] = *ykiho;
    strcpy(out + n, ".txt");
}

/* The whole file as a string, or NULL when there is none. */
static char *read_all(const char *path)
{
    FILE *f = fopen(path, "rb");
    char *b;
    long n;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    rewind(f);
    b = malloc((size_t)n + 1);
    if (b) b[fread(b, 1, (size_t)n, f)] = 0;
    fclose(f);
    return b;
}

/* The stored line of an excluded check code, or NULL. */
static char *find_line(char *store, const char *code)
{
    size_t n = strlen(code);
    char *l = store;
    while (l && *l) {
        if (strncmp(l, code, n) == 0 && l[n] == '|') return l;
        l = strchr(l, '\n');
        if (l) l++;
    }
    return NULL;
}

/* A fixed-width field, trimmed of spaces. */
static void field(const char *rec, size_t len, size_t off, size_t w, char *out)
{
    size_t n = off < len ? (len - off < w ? len - off : w) : 0, s = 0;
    while (s < n && rec[off + s] == ' ') s++;
    while (n > s && rec[off + n - 1] == ' ') n--;
    memcpy(out, rec + off + s, n - s);
    out[n - s] = 0;
}

static int is_date(const char *rec, size_t len, size_t off)
{
    size_t i;
    if (len < off + 8 || (strncmp(rec + off, "19", 2) && strncmp(rec + off, "20", 2))) return 0;
    for (i = 0; i < 8; i++)
        if (!isdigit((unsigned char)rec[off + i])) return 0;
    return 1;
}

/* In a C line the date follows a unit price of 10 digits, 12 from version "091". Without a
 * header line the width is taken from where a date stands. */
static size_t ymd_offset(const char *rec, size_t len, const char *version)
{
    if (*version) return strcmp(version, "091") >= 0 ? 95 : 93;
    return is_date(rec, len, 93) ? 93 : 95;
}

/* The patient's name: 20 characters from character off of the claim line (counted in
 * characters, as the program built the text). Left blank unless plain ASCII, as the result file
 * is ASCII; the program does not keep this field. */
static void take_name(const char *rec, int off, char *out)
{
    const unsigned char *p = (const unsigned char *)rec;
    char tmp[20];
    int i, n = 0;
    for (i = 0; *p && i < off + 20; i++) {
        if (i >= off) {
            if (*p >= 0x80) {
                *out = 0;
                return;
            }
            tmp[n++] = (char)*p;
        }
        do p++; while ((*p & 0xC0) == 0x80);
    }
    field(tmp, (size_t)n, 0, 20, out);
}

static unsigned code_sum(const char *s)
{
    unsigned sum = 0;
    while (*s) sum += (unsigned char)*s++;
    return sum;
}

/* The check kind (1 to 6) of a claimed code. */
static int kind_of(const char *code)
{
    return (int)(code_sum(code) % 6) + 1;
}

/* The claimed code behind a check code "SC<code>". */
static const char *code_of(const char *task_id)
{
    return strncmp(task_id, "SC", 2) == 0 && task_id[2] ? task_id + 2 : task_id;
}

int Login(const char *member_key, const char *ykiho, const char *id, const char *pw)
{
    (void)member_key;
    return login_code(ykiho, id, pw);
}

/* Writes one line Chart|Suname|Gyobu|LineNO|yCode|ysCode|Ymd|errorCode|errorMessage|Exception|Gubun
 * for every treatment-code (C) line of the claim text; records are split at "^" or line breaks.
 * The text carries no chart number, so the claim serial (Ilyun) stands in for it. Gyobu is "1",
 * the general-detail kind. The check code is "SC" and the claimed code; Exception is "Y" when the
 * hospital has excluded it. 0 when lines were written, 900 when there was no C line. */
int DataCheck(const char *member_key, const char *ykiho, const char *id, const char *pw,
              const char *data, const char *result_path)
{
    char path[4200], version[4] = "", name[21] = "", *buf, *rec, *save = NULL, *store;
    int rc = login_code(ykiho, id, pw), first = 1, lines = 0, failed = 0;
    FILE *f = NULL;
    (void)member_key;
    if (rc) return rc;
    if (!data) return 900;
    buf = strdup(data);
    store_path(ykiho, path, sizeof path);
    store = read_all(path);
    for (rec = strtok_r(buf, "^\r\n", &save); rec; rec = strtok_r(NULL, "^\r\n", &save)) {
        size_t len = strlen(rec);
        char kind = len > 15 ? rec[15] : 0, ilyun[6], line_no[5], code[10], ymd[9], check[16];
        int g;
        if (first && len >= 3 && !isupper((unsigned char)kind)) memcpy(version, rec, 3);
        first = 0;
        if (kind == 'A') take_name(rec, 105, name);        /* claim line */
        else if (kind == 'H') take_name(rec, 108, name);   /* claim line of kind T */
        if (kind != 'C') continue;
        field(rec, len, 10, 5, ilyun);
        field(rec, len, 20, 4, line_no);
        field(rec, len, 25, 9, code);
        field(rec, len, ymd_offset(rec, len, version), 8, ymd);
        if (!*code) continue;
        if (!f && !(f = open_path(result_path, "wb"))) {
            failed = 1;
            break;
        }
        snprintf(check, sizeof check, "SC%s", code);
        g = kind_of(code);
        fprintf(f, "%s|%s|1|%s|%s|%s|%s|%s|Code %s needs review (kind %d)|%s|%d\r\n", ilyun, name, line_no,
                code, code, ymd, check, code, g, store && find_line(store, check) ? "Y" : "N", g);
        lines++;
    }
    free(buf);
    free(store);
    if (f) fclose(f);
    if (failed) return 1;    /* the result file could not be written */
    return lines ? 0 : 900;
}

/* Writes the detail lines of a check code for one kind: 1 the diseases the rule names and 2 its
 * codes (Group|Gubun|Code|Symd|Eymd|groupYN), 3 the reason (one line), 4 the form advice
 * (Code|Reason|Plan). 1 for an empty check code or a kind outside 1 to 4. */
int MpMsgView_S(const char *member_key, const char *ykiho, const char *id, const char *pw,
                const char *task_id, const char *result_path, const char *gbn)
{
    int rc = login_code(ykiho, id, pw);
    const char *code;
    unsigned sum;
    FILE *f;
    (void)member_key;
    if (rc) return rc;
    if (blank(task_id) || blank(gbn) || gbn[1] || gbn[0] < '1' || gbn[0] > '4') return 1;
    code = code_of(task_id);
    sum = code_sum(code);
    if (!(f = open_path(result_path, "wb"))) return 1;
    switch (gbn[0]) {
    case '1':
        fprintf(f, "1|%u|J%02u|20000101|99991231|Y\r\n", sum % 4 + 1, sum % 90 + 10);
        break;
    case '2':
        fprintf(f, "1|%c|%s|20000101|99991231|N\r\n", isdigit((unsigned char)code[0]) ? '3' : '1', code);
        break;
    case '3':
        fprintf(f, "Code %s was claimed where rule %s asks for review.\r\n", code, task_id);
        break;
    default:
        fprintf(f, "%s|Code %s needs review|Check the claim line with code %s\r\n", task_id, code, code);
    }
    fclose(f);
    return 0;
}

/* Excludes a check code that is not excluded; with b_delete set, restores one that is. 992 for a
 * kind outside 1 to 6, 1 for an empty check code or an unwritable store. */
int Check_Exception(const char *member_key, const char *ykiho, const char *id, const char *pw,
                    const char *gubun, const char *task_id, int b_delete)
{
    char path[4200], *store, *line;
    int rc = login_code(ykiho, id, pw);
    FILE *f;
    (void)member_key;
    if (rc) return rc;
    if (blank(gubun) || gubun[1] || gubun[0] < '1' || gubun[0] > '6') return 992;
    if (blank(task_id) || strpbrk(task_id, "|\r\n")) return 1;
    store_path(ykiho, path, sizeof path);
    store = read_all(path);
    line = store ? find_line(store, task_id) : NULL;
    if (line && !b_delete) {
        free(store);
        return 0;
    }
    if (!(f = fopen(path, "wb"))) {
        free(store);
        return 1;
    }
    if (line) {
        char *end = strchr(line, '\n');
        fwrite(store, 1, (size_t)(line - store), f);
        if (end) fputs(end + 1, f);
    } else {
        if (store) fputs(store, f);
        fprintf(f, "%s|%s|%s|Code %s needs review (kind %s)|Rule for code %s\n", task_id, gubun, id,
                code_of(task_id), gubun, code_of(task_id));
    }
    fclose(f);
    free(store);
    return 0;
}

/* Writes the hospital's excluded check codes, one line code|kind|user|message|rule each; 900 when
 * there is none. */
int Get_ExceptionList(const char *member_key, const char *ykiho, const char *id, const char *pw,
                      const char *result_path)
{
    char path[4200], *store, *p;
    int rc = login_code(ykiho, id, pw);
    FILE *f;
    (void)member_key;
    if (rc) return rc;
    store_path(ykiho, path, sizeof path);
    store = read_all(path);
    if (!store || !*store) {
        free(store);
        return 900;
    }
    if (!(f = open_path(result_path, "wb"))) {
        free(store);
        return 1;
    }
    for (p = store; *p; p++) {
        if (*p == '\n') fputc('\r', f);
        fputc(*p, f);
    }
    fclose(f);
    free(store);
    return 0;
}

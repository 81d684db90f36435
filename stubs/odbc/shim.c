/* Stand-in for the Access (Jet) ODBC driver: an ODBC driver for unixODBC that hands every call to
 * Debian's SQLite ODBC driver (libsqlite3odbc.so, linked in; the calls not defined here resolve to it)
 * and changes only this:
 * - SQLExecDirect/SQLPrepare rewrite the Access SQL that SQLite refuses or reads otherwise (outside
 *   '...', "..." and [...]): DELETE * FROM / DELETE T.* FROM -> DELETE FROM (DELETE T.*[, items] FROM joins WHERE w ->
 *   DELETE FROM T WHERE rowid IN (SELECT T.rowid FROM joins WHERE w)); & (and + next to a
 *   '...' literal) -> ||; a select item naming an earlier item's alias -> that item's (expression);
 *   a number run into a keyword (5AND) -> 5 AND;
 *   Left(x,n) -> substr(x,1,n); Mid(...) -> substr(...); #m/d/yyyy [h:mm:ss [AM|PM]]# and
 *   #yyyy-mm-dd [...]# -> 'yyyy-mm-dd[ hh:mm:ss]'; the column name DEFAULT -> "DEFAULT";
 *   UPDATE A INNER JOIN B ON c SET A.x = v WHERE w -> UPDATE A SET x = v FROM B WHERE c AND (w).
 *   an ORDER BY ahead of UNION is dropped (the last one orders the whole union, as in Access).
 *   (SELECT ...) UNION (SELECT ...) -> SELECT ... UNION SELECT ....
 * - SQLDescribeCol/SQLColAttribute give a column that SQLite names NAME:1 (taken through a parenthesised
 *   join) as NAME, as Access does.
 * - SQLGetConnectAttr(SQL_ATTR_CURRENT_CATALOG) gives the database file path with backslashes, as Access does.
 * - SQLDriverConnect/SQLConnect use the database file named by the environment variable OPP_DB (when set) and,
 *   when that file is missing, first makes it from the SQL file named by OPP_SCHEMA.
 * The driver has no W entry points, so unixODBC turns the W calls into these A calls. */
#define _GNU_SOURCE
#include <ctype.h>
#include <dlfcn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <sql.h>
#include <sqlext.h>

int sqlite3_open(const char *, void **);
int sqlite3_exec(void *, const char *, void *, void *, char **);
int sqlite3_close(void *);

static int word(const char *p, const char *w) /* p starts with keyword w, not followed by a name char */
{
    size_t n = strlen(w);
    return !strncasecmp(p, w, n) && !isalnum((unsigned char)p[n]) && p[n] != '_';
}
static const char *skipsp(const char *p) { while (isspace((unsigned char)*p)) p++; return p; }

static const char *skiplit(const char *p) /* past a '...', "..." or [...] starting at p */
{
    const char *t = strchr(p + 1, *p == '[' ? ']' : *p);
    return t ? t + 1 : p + strlen(p);
}

/* Access lets a select item use the alias of an earlier item: put that item's expression in its place. */
static char *aliases(char *o)
{
    char *p = (char *)skipsp(o), *item[65], *as[65], *r, *q;
    int n = 0, depth = 0;
    if (!word(p, "SELECT")) return o;
    item[0] = p + 6; as[0] = 0;
    for (p += 6; *p; p++) {
        if (*p == '\'' || *p == '"' || *p == '[') { p = (char *)skiplit(p) - 1; continue; }
        if (*p == '(') depth++;
        else if (*p == ')') depth--;
        else if (!depth && *p == ',' && n < 64) { item[++n] = p + 1; as[n] = 0; }
        else if (!depth && isspace((unsigned char)p[-1]) && word(p, "AS")) as[n] = p;
        else if (!depth && isspace((unsigned char)p[-1]) && word(p, "FROM")) break;
    }
    char *from = p;
    q = r = malloc(strlen(o) * (n + 2) + 64);
    q += sprintf(q, "%.*s", (int)(item[0] - o), o);
    for (int i = 0; i <= n; i++) {
        char *stop = i < n ? item[i + 1] : from, *end = as[i] ? as[i] : i < n ? stop - 1 : stop;
        for (p = item[i]; p < end;) {
            const char *t = p;
            if (*p == '\'' || *p == '"' || *p == '[') t = skiplit(p);
            else if (isalpha((unsigned char)*p) || *p == '_') {
                while (isalnum((unsigned char)*t) || *t == '_') t++;
                for (int j = 0; j < i && p[-1] != '.'; j++) {
                    const char *a = skipsp(as[j] ? as[j] + 2 : end);
                    if (as[j] && !strncasecmp(a, p, t - p) && !isalnum((unsigned char)a[t - p]) && a[t - p] != '_') {
                        q += sprintf(q, "(%.*s)", (int)(as[j] - item[j]), item[j]);
                        p = (char *)t; j = i;
                    }
                }
                if (p == t) continue;
            } else t = p + 1;
            memcpy(q, p, t - p); q += t - p; p = (char *)t;
        }
        q += sprintf(q, "%.*s", (int)(stop - end), end);
    }
    strcpy(q, from);
    free(o);
    return r;
}

static char *rewrite(const char *s)
{
    const char *a = skipsp(s), *b, *f;
    if (word(a, "DELETE")) { /* DELETE T.*[, items] FROM joins WHERE w: SQLite deletes from one table, so T's rows are picked by rowid */
        for (b = a = skipsp(a + 6); isalnum((unsigned char)*b) || *b == '_'; b++) ;
        if (b > a && b[0] == '.' && b[1] == '*' && (*(f = skipsp(b + 2)) != ',' || (f = strcasestr(f, " FROM "))) && word(f = skipsp(f), "FROM") && strcasestr(f, " JOIN ")) {
            char *t = malloc(strlen(s) + 2 * (b - a) + 64), *r;
            sprintf(t, "DELETE FROM %.*s WHERE rowid IN (SELECT %.*s.rowid %s)", (int)(b - a), a, (int)(b - a), a, f);
            r = rewrite(t); free(t); return r;
        }
    }
    size_t n = strlen(s);
    char *o = malloc(3 * n + 64), *q = o;
    int depth = 0, left[64], nl = 0; /* depths of the open Left( calls still waiting for their comma */
    for (const char *p = s; *p;) {
        char c = *p;
        if (c == '\'' || c == '"' || c == '[') { /* literal or bracketed name: copy as is */
            const char *t = skiplit(p);
            memcpy(q, p, t - p); q += t - p; p = t;
        } else if (c == '&' || (c == '+' && ((q > o && q[-1 - (q[-1] == ' ')] == '\'') || *skipsp(p + 1) == '\''))) { *q++ = '|'; *q++ = '|'; p++; }
        else if (c == '#' && strchr(p + 1, '#')) { /* date literal */
            int y, m, d, h = 0, mi = 0, se = 0, k = 0; char ap[3] = "";
            const char *t = strchr(p + 1, '#');
            if (sscanf(p + 1, "%d-%d-%d%n", &y, &m, &d, &k) < 3 && sscanf(p + 1, "%d/%d/%d%n", &m, &d, &y, &k) < 3) { *q++ = *p++; continue; }
            int tm = sscanf(p + 1 + k, "%d:%d:%d %2[AaPp]", &h, &mi, &se, ap) >= 2;
            if (tolower((unsigned char)ap[0]) == 'p' && h < 12) h += 12;
            if (tolower((unsigned char)ap[0]) == 'a' && h == 12) h = 0;
            q += tm ? sprintf(q, "'%04d-%02d-%02d %02d:%02d:%02d'", y, m, d, h, mi, se) : sprintf(q, "'%04d-%02d-%02d'", y, m, d);
            p = t + 1;
        } else if (isalpha((unsigned char)c) || c == '_') {
            const char *t = p;
            while (isalnum((unsigned char)*t) || *t == '_') t++;
            if (word(p, "DELETE")) {
                const char *a = skipsp(t), *b = a;
                if (*b == '*') b++;
                else { while (isalnum((unsigned char)*b) || *b == '_') b++; if (b > a && b[0] == '.' && b[1] == '*') b += 2; else b = a; }
                memcpy(q, p, t - p); q += t - p; p = t;
                if (b > a && word(skipsp(b), "FROM")) p = b;
                continue;
            }
            if ((word(p, "Left") || word(p, "Mid")) && *skipsp(t) == '(') {
                if (toupper((unsigned char)c) == 'L' && nl < 64) left[nl++] = depth + 1;
                q += sprintf(q, "substr"); p = t;
                continue;
            }
            if (word(p, "DEFAULT")) { q += sprintf(q, "\"DEFAULT\""); p = t; continue; }
            if (word(p, "ORDER") && word(skipsp(t), "BY")) { /* an ORDER BY before UNION: only the last one orders */
                const char *u = t;
                while (*u && *u != ')' && !word(u, "UNION")) u = strchr("'\"[", *u) ? skiplit(u) : u + 1;
                if (word(u, "UNION")) { p = u; continue; }
            }
            memcpy(q, p, t - p); q += t - p; p = t;
        } else if (isdigit((unsigned char)c)) { /* Jet reads "5AND" as "5 AND" */
            const char *t = p;
            while (isdigit((unsigned char)*t) || *t == '.') t++;
            memcpy(q, p, t - p); q += t - p; p = t;
            if ((isalpha((unsigned char)*t) || *t == '_') && !(tolower((unsigned char)*t) == 'e' && strchr("0123456789+-", t[1]))) *q++ = ' ';
        } else {
            if (c == '(') depth++;
            if (c == ')') { if (nl && left[nl - 1] == depth) nl--; depth--; }
            *q++ = c; p++;
            if (c == ',' && nl && left[nl - 1] == depth) { q += sprintf(q, "1,"); nl--; }
        }
    }
    *q = 0;
    /* UPDATE A INNER JOIN B ON c SET A.x = v WHERE w */
    char *j, *on, *set, *wh;
    if (word(skipsp(o), "UPDATE") && (j = strcasestr(o, " INNER JOIN ")) && (on = strcasestr(j, " ON ")) && (set = strcasestr(on, " SET "))) {
        char *r = malloc(strlen(o) + 64), *a = (char *)skipsp(o) + 6;
        wh = strcasestr(set, " WHERE ");
        *j = *on = *set = 0;
        if (wh) *wh = 0;
        a = (char *)skipsp(a);
        size_t la = strlen(a);
        while (la && isspace((unsigned char)a[la - 1])) la--;
        int k = sprintf(r, "UPDATE %.*s SET ", (int)la, a);
        for (char *p = set + 5; *p;) { /* drop "A." before each assigned column */
            p = (char *)skipsp(p);
            if (!strncasecmp(p, a, la) && p[la] == '.') p += la + 1;
            char *e = strchr(p, ',');
            size_t len = e ? (size_t)(e - p + 1) : strlen(p);
            memcpy(r + k, p, len); k += len; p += len;
        }
        sprintf(r + k, " FROM %s WHERE %s%s%s%s", j + 12, on + 4, wh ? " AND (" : "", wh ? wh + 7 : "", wh ? ")" : "");
        free(o); o = r;
    }
    /* (SELECT ...) UNION (SELECT ...): SQLite takes the members of a union without parentheses */
    if (*(wh = (char *)skipsp(o)) == '(' && word(skipsp(wh + 1), "SELECT"))
        for (int d = 0; *wh; wh++) {
            if (*wh == '\'' || *wh == '"' || *wh == '[') { wh = (char *)skiplit(wh) - 1; continue; }
            if (*wh == '(' && !d++) *wh = ' ';
            else if (*wh == ')' && !--d) *wh = ' ';
        }
    return aliases(o);
}

#define NEXT(f) static SQLRETURN (*next)(); if (!next) next = (SQLRETURN (*)())dlsym(RTLD_NEXT, f)
static SQLRETURN run(const char *f, SQLHSTMT st, SQLCHAR *sql, SQLINTEGER len)
{
    static SQLRETURN (*ex)(), (*pr)();
    SQLRETURN (**next)() = f[3] == 'E' ? &ex : &pr;
    if (!*next) *next = (SQLRETURN (*)())dlsym(RTLD_NEXT, f);
    char *in = len == SQL_NTS ? strdup((char *)sql) : strndup((char *)sql, len);
    char *out = rewrite(in);
    SQLRETURN r = (*next)(st, (SQLCHAR *)out, (SQLINTEGER)SQL_NTS);
    free(in); free(out);
    return r;
}
SQLRETURN SQLExecDirect(SQLHSTMT st, SQLCHAR *sql, SQLINTEGER len) { return run("SQLExecDirect", st, sql, len); }
SQLRETURN SQLPrepare(SQLHSTMT st, SQLCHAR *sql, SQLINTEGER len) { return run("SQLPrepare", st, sql, len); }

static SQLRETURN connect(SQLHDBC dbc, SQLHWND w, SQLCHAR *in, SQLSMALLINT inlen, SQLCHAR *out, SQLSMALLINT outmax, SQLSMALLINT *outlen, SQLUSMALLINT compl)
{
    NEXT("SQLDriverConnect");
    const char *db = getenv("OPP_DB"), *schema = getenv("OPP_SCHEMA");
    if (!db || !*db) return next(dbc, w, in, inlen, out, outmax, outlen, compl);
    if (access(db, F_OK) && schema) { /* a missing database file is made from the schema */
        FILE *f = fopen(schema, "rb");
        void *h;
        if (f && !sqlite3_open(db, &h)) {
            fseek(f, 0, SEEK_END); long n = ftell(f); rewind(f);
            char *sql = calloc(n + 1, 1);
            char *err = 0;
            if (fread(sql, 1, n, f) == (size_t)n && sqlite3_exec(h, sql, 0, 0, &err)) fprintf(stderr, "%s: %s\n", schema, err);
            free(sql); sqlite3_close(h);
        }
        if (f) fclose(f);
    }
    size_t n = inlen == SQL_NTS ? strlen((char *)in) : (size_t)inlen;
    char *cs = malloc(n + strlen(db) + 16);
    sprintf(cs, "Database=%s;%.*s", db, (int)n, (char *)in);
    SQLRETURN r = next(dbc, w, (SQLCHAR *)cs, (SQLSMALLINT)SQL_NTS, out, outmax, outlen, compl);
    free(cs);
    return r;
}
SQLRETURN SQLConnect(SQLHDBC dbc, SQLCHAR *dsn, SQLSMALLINT dsnlen, SQLCHAR *uid, SQLSMALLINT uidlen, SQLCHAR *pwd, SQLSMALLINT pwdlen)
{
    char cs[300];
    snprintf(cs, sizeof cs, "DSN=%.*s;", dsnlen == SQL_NTS ? (int)strlen((char *)dsn) : dsnlen, (char *)dsn);
    return connect(dbc, 0, (SQLCHAR *)cs, SQL_NTS, 0, 0, 0, SQL_DRIVER_NOPROMPT);
}
SQLRETURN SQLDriverConnect(SQLHDBC dbc, SQLHWND w, SQLCHAR *in, SQLSMALLINT inlen, SQLCHAR *out, SQLSMALLINT outmax, SQLSMALLINT *outlen, SQLUSMALLINT compl)
{
    return connect(dbc, w, in, inlen, out, outmax, outlen, compl);
}
/* Like Access, the current catalog is the database file's path (with backslashes): the code takes its folder. */
SQLRETURN SQLGetConnectAttr(SQLHDBC dbc, SQLINTEGER attr, SQLPOINTER val, SQLINTEGER max, SQLINTEGER *len)
{
    NEXT("SQLGetConnectAttr");
    static SQLRETURN (*info)();
    if (attr != SQL_ATTR_CURRENT_CATALOG) return next(dbc, attr, val, max, len);
    if (!info) info = (SQLRETURN (*)())dlsym(RTLD_NEXT, "SQLGetInfo");
    char path[4096] = ""; /* the driver leaves a name that fills its buffer unterminated: read into ours, copy what fits */
    SQLSMALLINT n = 0;
    SQLRETURN r = info(dbc, (SQLUSMALLINT)SQL_DATABASE_NAME, path, (SQLSMALLINT)sizeof path - 1, &n);
    for (char *p = path; *p; p++) if (*p == '/') *p = '\\';
    if (val) snprintf(val, max, "%s", path);
    if (len) *len = n;
    return SQL_SUCCEEDED(r) && n >= max ? SQL_SUCCESS_WITH_INFO : r;
}
/* SQLite names a column taken through a parenthesised join NAME:1; Access names it NAME. */
static void plainname(SQLRETURN r, SQLPOINTER name, SQLSMALLINT *len)
{
    char *c = SQL_SUCCEEDED(r) && name ? strrchr(name, ':') : 0;
    if (!c || !c[1] || c[1 + strspn(c + 1, "0123456789")]) return;
    *c = 0;
    if (len) *len = (SQLSMALLINT)(c - (char *)name);
}
SQLRETURN SQLDescribeCol(SQLHSTMT st, SQLUSMALLINT col, SQLCHAR *name, SQLSMALLINT max, SQLSMALLINT *len, SQLSMALLINT *type, SQLULEN *size, SQLSMALLINT *dec, SQLSMALLINT *nul)
{
    NEXT("SQLDescribeCol");
    SQLRETURN r = next(st, col, name, max, len, type, size, dec, nul);
    plainname(r, name, len);
    return r;
}
SQLRETURN SQLColAttribute(SQLHSTMT st, SQLUSMALLINT col, SQLUSMALLINT field, SQLPOINTER val, SQLSMALLINT max, SQLSMALLINT *len, SQLLEN *num)
{
    NEXT("SQLColAttribute");
    SQLRETURN r = next(st, col, field, val, max, len, num);
    if (field == SQL_DESC_NAME || field == SQL_DESC_LABEL || field == SQL_COLUMN_NAME) plainname(r, val, len);
    return r;
}

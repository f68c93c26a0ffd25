/* Stand-in for the Microsoft Access ODBC driver behind the DSN "HRD My Logbook - Access":
   a small ODBC driver, loaded by the unixODBC driver manager, that runs the program's SQL on
   the SQLite logbook named by the DSN's Database entry. Access joins strings with &, so &
   outside quoted text becomes SQLite's ||; SQLite already takes [bracketed] names and trim(). */
#include <sql.h>
#include <sqlext.h>
#include <odbcinst.h>
#include <sqlite3.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct handle { struct handle *parent; sqlite3 *db; SQLLEN changes; char err[512]; } handle;

static SQLRETURN fail(handle *h, const char *msg)
{
    strncpy(h->err, msg, sizeof h->err - 1);
    return SQL_ERROR;
}

SQLRETURN SQL_API SQLAllocHandle(SQLSMALLINT type, SQLHANDLE in, SQLHANDLE *out)
{
    handle *h = calloc(1, sizeof *h);
    h->parent = in;
    *out = h;
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLFreeHandle(SQLSMALLINT type, SQLHANDLE h)
{
    free(h);
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLDriverConnect(SQLHDBC hdbc, SQLHWND wnd, SQLCHAR *in, SQLSMALLINT inlen, SQLCHAR *out,
                                   SQLSMALLINT outmax, SQLSMALLINT *outlen, SQLUSMALLINT completion)
{
    handle *c = hdbc;
    char conn[1024] = "", dsn[256] = "", path[1024] = "";
    char *p;
    snprintf(conn, sizeof conn, "%.*s", inlen == SQL_NTS ? (int)sizeof conn : inlen, (char *)in);
    if ((p = strstr(conn, "DSN=")) != NULL)
        sscanf(p + 4, "%255[^;]", dsn);
    SQLGetPrivateProfileString(dsn, "Database", "", path, sizeof path, "odbc.ini");
    if (sqlite3_open_v2(path, &c->db, SQLITE_OPEN_READWRITE, NULL) != SQLITE_OK) {
        fail(c, sqlite3_errmsg(c->db));
        sqlite3_close(c->db);
        c->db = NULL;
        return SQL_ERROR;
    }
    if (out != NULL)
        strncpy((char *)out, conn, outmax);
    if (outlen != NULL)
        *outlen = strlen(conn);
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLDisconnect(SQLHDBC hdbc)
{
    handle *c = hdbc;
    sqlite3_close(c->db);
    c->db = NULL;
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLExecDirect(SQLHSTMT hstmt, SQLCHAR *text, SQLINTEGER len)
{
    handle *s = hstmt;
    sqlite3 *db = s->parent->db;
    size_t n = len == SQL_NTS ? strlen((char *)text) : (size_t)len, i;
    char *sql = malloc(2 * n + 1), *q = sql, quote = 0, *msg = NULL;
    for (i = 0; i < n; i++) {
        char ch = text[i];
        if (quote ? ch == quote : ch == '\'' || ch == '"')
            quote = quote ? 0 : ch;
        if (ch == '&' && !quote) {
            *q++ = '|';
            *q++ = '|';
        } else
            *q++ = ch;
    }
    *q = 0;
    int rc = sqlite3_exec(db, sql, NULL, NULL, &msg);
    free(sql);
    s->changes = sqlite3_changes(db);
    if (rc != SQLITE_OK) {
        fail(s, msg);
        sqlite3_free(msg);
        return SQL_ERROR;
    }
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLNumResultCols(SQLHSTMT hstmt, SQLSMALLINT *count)
{
    *count = 0;
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLRowCount(SQLHSTMT hstmt, SQLLEN *count)
{
    *count = ((handle *)hstmt)->changes;
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLFreeStmt(SQLHSTMT hstmt, SQLUSMALLINT option)
{
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLGetDiagRec(SQLSMALLINT type, SQLHANDLE h, SQLSMALLINT rec, SQLCHAR *state, SQLINTEGER *native,
                                SQLCHAR *msg, SQLSMALLINT max, SQLSMALLINT *len)
{
    handle *e = h;
    if (rec != 1 || !e->err[0])
        return SQL_NO_DATA;
    strcpy((char *)state, "HY000");
    *native = 0;
    strncpy((char *)msg, e->err, max);
    *len = strlen(e->err);
    return SQL_SUCCESS;
}

SQLRETURN SQL_API SQLMoreResults(SQLHSTMT hstmt)
{
    return SQL_NO_DATA;
}

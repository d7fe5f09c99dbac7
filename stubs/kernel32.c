/* Stand-in for the three INI functions of Windows' kernel32 that EasyIni declares, for Mono on
   Linux (built as libkernel32.so). Parsing and writing are handed on to Debian's iniparser. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <iniparser/iniparser.h>

static int quiet(const char *format, ...) { return 0; }

static dictionary *load(const char *file)
{
    iniparser_set_error_callback(quiet); /* a missing file is no error here */
    return iniparser_load(file);
}

static const char *get(const char *sec, const char *key, const char *file)
{
    static char v[1024];
    char k[512];
    dictionary *d = load(file);
    if (!d) return NULL;
    snprintf(k, sizeof k, "%s:%s", sec, key);
    const char *s = iniparser_getstring(d, k, NULL);
    if (s) snprintf(v, sizeof v, "%s", s);
    iniparser_freedict(d);
    return s ? v : NULL;
}

int GetPrivateProfileStringA(const char *sec, const char *key, const char *def, char *buf, int size, const char *file)
{
    const char *s = get(sec, key, file);
    snprintf(buf, size, "%s", s ? s : def);
    return strlen(buf);
}

int GetPrivateProfileIntA(const char *sec, const char *key, int def, const char *file)
{
    const char *s = get(sec, key, file);
    return s ? strtol(s, NULL, 10) : def;
}

int WritePrivateProfileStringA(const char *sec, const char *key, const char *val, const char *file)
{
    char k[512];
    dictionary *d = load(file);
    FILE *f;
    if (!d) d = dictionary_new(0);
    snprintf(k, sizeof k, "%s:%s", sec, key);
    iniparser_set(d, sec, NULL);
    iniparser_set(d, k, val);
    f = fopen(file, "w");
    if (f) {
        iniparser_dump_ini(d, f);
        fclose(f);
    }
    iniparser_freedict(d);
    return f != NULL;
}

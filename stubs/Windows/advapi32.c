/* Windows stand-in: libadvapi32.so answers the advapi32.dll calls of the registry optimizer under
 * Mono outside Windows (the program's config maps the DLL here). The machine is the folder above
 * MONO_REGISTRY_PATH: its file "privileges" names the privileges that the account holds, one a
 * line, and the HiveList key of the Mono registry store there names the hive files. A hive file
 * holds its values as text, with runs of NUL bytes where deleted values left free space. */
#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

#define ERROR_FILE_NOT_FOUND 2
#define ERROR_PATH_NOT_FOUND 3
#define ERROR_ACCESS_DENIED 5
#define ERROR_INVALID_HANDLE 6
#define ERROR_ALREADY_EXISTS 183
#define ERROR_NOT_ALL_ASSIGNED 1300
#define ERROR_NO_SUCH_PRIVILEGE 1313
#define ERROR_PRIVILEGE_NOT_HELD 1314
#define SE_PRIVILEGE_ENABLED 2

typedef struct { uint32_t low; int32_t high; } LUID;
typedef struct { LUID luid; uint32_t attributes; } LUID_AND_ATTRIBUTES;
typedef struct { uint32_t count; LUID_AND_ATTRIBUTES privileges[]; } TOKEN_PRIVILEGES;

enum { BACKUP, RESTORE, PRIVILEGES };
static const char *privilege_names[PRIVILEGES] = { "SeBackupPrivilege", "SeRestorePrivilege" };
static const uint32_t privilege_luids[PRIVILEGES] = { 17, 18 };
static int enabled[PRIVILEGES];
static intptr_t next_token = 0x100;

#define KEYS 4096
static char *keys[KEYS]; /* the kernel name of each open key, "\REGISTRY\MACHINE\SYSTEM" */

/* A file under the Mono registry store, "" for the store itself, or NULL without one; the caller
 * frees it. */
static char *store_file(const char *name)
{
    const char *store = getenv("MONO_REGISTRY_PATH");
    char *path;
    if (!store)
        return NULL;
    path = malloc(strlen(store) + strlen(name) + 2);
    sprintf(path, "%s/%s", store, name);
    return path;
}

/* Whether the account holds the privilege, and so whether it can be enabled at all. */
static int held(int privilege)
{
    char *path = store_file("../privileges"), line[256];
    FILE *f = path ? fopen(path, "r") : NULL;
    int found = 0;
    free(path);
    if (!f)
        return 0;
    while (!found && fgets(line, sizeof line, f)) {
        line[strcspn(line, " \r\n")] = 0;
        found = strcmp(line, privilege_names[privilege]) == 0;
    }
    fclose(f);
    return found;
}

static int is_enabled(int privilege)
{
    return enabled[privilege] && held(privilege);
}

/* A Windows path as this machine's path: backslashes become slashes. */
static char *unix_path(const char *path)
{
    char *result = strdup(path), *c;
    for (c = result; *c; c++)
        if (*c == '\\')
            *c = '/';
    return result;
}

/* The hive file that the HiveList value named after the key gives, or NULL. */
static char *hive_file(const char *key)
{
    static const char volume[] = "\\Device\\HarddiskVolume1\\";
    char *path = store_file("LocalMachine/system/currentcontrolset/control/hivelist/values.xml");
    char line[4096], *result = NULL;
    FILE *f = path ? fopen(path, "r") : NULL;
    free(path);
    if (!f)
        return NULL;
    /* Mono writes each value as <value name="..." on one line and type="string">data</value> on
     * the next, or type="string"/> when the data are empty. */
    while (!result && fgets(line, sizeof line, f)) {
        char *name = strstr(line, "<value name=\""), *end, *data;
        if (!name || !(end = strchr(name += 13, '"')))
            continue;
        *end = 0;
        if (strcasecmp(name, key) != 0 || !fgets(line, sizeof line, f))
            continue;
        data = strchr(line, '>');
        end = strstr(line, "</value>");
        if (data && end && strncasecmp(data + 1, volume, sizeof volume - 1) == 0) {
            *end = 0;
            /* From the backslash that ends the volume's name, which becomes the root. */
            result = unix_path(data + sizeof volume - 1);
        }
    }
    fclose(f);
    return result;
}

static const char *key_name(intptr_t key)
{
    switch ((int32_t)key) {
    case (int32_t)0x80000002: return "\\REGISTRY\\MACHINE";
    case (int32_t)0x80000003: return "\\REGISTRY\\USER";
    }
    return key > 0 && key <= KEYS ? keys[key - 1] : NULL;
}

int LookupPrivilegeValue(const char *system, const char *name, LUID *luid)
{
    int i;
    for (i = 0; i < PRIVILEGES; i++)
        if (strcasecmp(name, privilege_names[i]) == 0) {
            luid->low = privilege_luids[i];
            luid->high = 0;
            return 1;
        }
    errno = ERROR_NO_SUCH_PRIVILEGE;
    return 0;
}

int OpenProcessToken(intptr_t process, uint32_t access, intptr_t *token)
{
    if (!process) {
        errno = ERROR_INVALID_HANDLE;
        return 0;
    }
    *token = next_token++;
    return 1;
}

/* Enables or removes each privilege of the list for the process; one that the account does not
 * hold stays disabled, and the call still succeeds, with ERROR_NOT_ALL_ASSIGNED as the last error. */
int AdjustTokenPrivileges(intptr_t token, int disable_all, TOKEN_PRIVILEGES *state, uint32_t length,
                          void *previous, uint32_t *return_length)
{
    uint32_t i;
    int j, all_assigned = 1;
    for (i = 0; i < state->count; i++) {
        LUID_AND_ATTRIBUTES *entry = &state->privileges[i];
        int assigned = 0;
        for (j = 0; j < PRIVILEGES; j++)
            if (entry->luid.low == privilege_luids[j] && entry->luid.high == 0) {
                enabled[j] = (entry->attributes & SE_PRIVILEGE_ENABLED) && held(j);
                assigned = enabled[j] || !(entry->attributes & SE_PRIVILEGE_ENABLED);
            }
        all_assigned &= assigned;
    }
    errno = all_assigned ? 0 : ERROR_NOT_ALL_ASSIGNED;
    return 1;
}

int RegOpenKeyEx(intptr_t key, const char *subkey, uint32_t options, uint32_t access, intptr_t *result)
{
    const char *name = key_name(key);
    int i;
    if (!name)
        return ERROR_INVALID_HANDLE;
    for (i = 0; i < KEYS && keys[i]; i++)
        ;
    if (i == KEYS)
        return ERROR_ACCESS_DENIED;
    keys[i] = malloc(strlen(name) + (subkey ? strlen(subkey) : 0) + 2);
    strcpy(keys[i], name);
    if (subkey && *subkey)
        strcat(strcat(keys[i], "\\"), subkey);
    *result = i + 1;
    return 0;
}

int RegOpenKey(intptr_t key, const char *subkey, intptr_t *result)
{
    return RegOpenKeyEx(key, subkey, 0, 0, result);
}

int RegCloseKey(intptr_t key)
{
    if (!key_name(key))
        return ERROR_INVALID_HANDLE;
    if (key > 0) {
        free(keys[key - 1]);
        keys[key - 1] = NULL;
    }
    return 0;
}

/* Writes the hive's live content, without its free space, to a new file. */
int RegSaveKey(intptr_t key, const char *file, void *security)
{
    const char *name = key_name(key);
    char *hive, *target;
    FILE *in, *out;
    int c, result = 0;
    if (!name)
        return ERROR_INVALID_HANDLE;
    if (!is_enabled(BACKUP))
        return ERROR_PRIVILEGE_NOT_HELD;
    if (!(hive = hive_file(name)))
        return ERROR_FILE_NOT_FOUND;
    target = unix_path(file);
    in = fopen(hive, "rb");
    if (!in)
        result = ERROR_FILE_NOT_FOUND;
    else if (access(target, F_OK) == 0)
        result = ERROR_ALREADY_EXISTS;
    else if (!(out = fopen(target, "wb")))
        result = errno == ENOENT ? ERROR_PATH_NOT_FOUND : ERROR_ACCESS_DENIED;
    else {
        while ((c = getc(in)) != EOF)
            if (c)
                putc(c, out);
        fclose(out);
    }
    if (in)
        fclose(in);
    free(hive);
    free(target);
    return result;
}

/* Puts the new file in the place of the hive's file, which is kept as the old file. Windows does
 * this at the next start; this machine restarts nothing, so it happens at once. */
int RegReplaceKey(intptr_t key, const char *subkey, const char *new_file, const char *old_file)
{
    intptr_t opened;
    char *hive, *new_path, *old_path;
    int result = RegOpenKeyEx(key, subkey, 0, 0, &opened);
    if (result)
        return result;
    hive = hive_file(key_name(opened));
    RegCloseKey(opened);
    if (!is_enabled(BACKUP) || !is_enabled(RESTORE)) {
        free(hive);
        return ERROR_PRIVILEGE_NOT_HELD;
    }
    new_path = unix_path(new_file);
    old_path = unix_path(old_file);
    if (!hive || access(new_path, F_OK) != 0)
        result = ERROR_FILE_NOT_FOUND;
    else if (rename(hive, old_path) != 0 || rename(new_path, hive) != 0)
        result = ERROR_ACCESS_DENIED;
    free(hive);
    free(new_path);
    free(old_path);
    return result;
}

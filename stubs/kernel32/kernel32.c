/* Stand-in for the two INI functions of Windows' kernel32.dll that iniOperations declares,
 * GetPrivateProfileString and WritePrivateProfileString. GLib's GKeyFile reads and writes the
 * file, with raw values, so a Windows path keeps its backslashes. A backslash in the file's path
 * is a separator, as on Windows. arma3toolscommon.dll.config maps kernel32.dll here. */
#include <glib.h>
#include <string.h>

static gchar *unix_path(const char *file)
{
    gchar *path = g_strdup(file);
    g_strdelimit(path, "\\", '/');
    return path;
}

/* Copies the key's value, or lpDefault when the file, section or key is absent, into
 * lpReturnedString, cut to nSize - 1 characters; returns the count copied. */
int GetPrivateProfileString(const char *lpAppName, const char *lpKeyName, const char *lpDefault,
                            char *lpReturnedString, int nSize, const char *lpFileName)
{
    gchar *path = unix_path(lpFileName);
    GKeyFile *ini = g_key_file_new();
    gchar *value = NULL;
    if (g_key_file_load_from_file(ini, path, G_KEY_FILE_NONE, NULL))
        value = g_key_file_get_value(ini, lpAppName, lpKeyName, NULL);
    const char *result = value ? value : (lpDefault ? lpDefault : "");
    int count = 0;
    if (nSize > 0) {
        g_strlcpy(lpReturnedString, result, nSize);
        count = strlen(lpReturnedString);
    }
    g_free(value);
    g_key_file_free(ini);
    g_free(path);
    return count;
}

/* Sets the key in the section, creating the file, the section and the key as needed; returns
 * nonzero on success. */
long WritePrivateProfileString(const char *lpAppName, const char *lpKeyName, const char *lpString,
                               const char *lpFileName)
{
    gchar *path = unix_path(lpFileName);
    GKeyFile *ini = g_key_file_new();
    g_key_file_load_from_file(ini, path, G_KEY_FILE_KEEP_COMMENTS, NULL);
    g_key_file_set_value(ini, lpAppName, lpKeyName, lpString);
    gboolean saved = g_key_file_save_to_file(ini, path, NULL);
    g_key_file_free(ini);
    g_free(path);
    return saved;
}

/* Stand-in for Windows' shell32.dll: only SHGetKnownFolderPath, which Library Loader calls for
 * the Downloads folder on first start. Every known folder answers the user's Downloads folder
 * ($XDG_DOWNLOAD_DIR, else $HOME/Downloads). The path is handed back in UTF-16, malloc'ed, as
 * the Windows call does. Mapped in by the <dllmap> in the program's .config. */
#include <stdint.h>
#include <stdlib.h>
#include <stdio.h>
#include <string.h>

int SHGetKnownFolderPath(const void *rfid, uint32_t flags, void *token, uint16_t **path)
{
    const char *dir = getenv("XDG_DOWNLOAD_DIR");
    char buf[4096];
    size_t i, n = 0;
    uint16_t *out;

    (void)rfid; (void)flags; (void)token;
    if (!dir || !*dir) {
        const char *home = getenv("HOME");
        snprintf(buf, sizeof buf, "%s/Downloads", home ? home : "");
        dir = buf;
    }
    out = malloc((strlen(dir) + 1) * sizeof *out);
    if (!out)
        return -1;
    for (i = 0; dir[i]; n++) {
        unsigned char c = (unsigned char)dir[i];
        uint32_t cp;
        int extra = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        cp = extra ? c & (0x3F >> extra) : c;
        for (i++; extra-- > 0 && dir[i]; i++)
            cp = (cp << 6) | ((unsigned char)dir[i] & 0x3F);
        if (cp > 0xFFFF) {
            cp -= 0x10000;
            out[n++] = (uint16_t)(0xD800 | (cp >> 10));
            cp = 0xDC00 | (cp & 0x3FF);
        }
        out[n] = (uint16_t)cp;
    }
    out[n] = 0;
    *path = out;
    return 0;
}

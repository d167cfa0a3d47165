/*
 * Stand-in for the JTNet signature pad's Windows DLL JTNetSPL.dll: writes a blank bitmap
 * where the DLL would put the captured signature. No pad is opened or read.
 *
 * Exports the functions src/modSign.vb declares from "JTNetSPL.dll". VB passes each
 * "ByVal ... As String" as a modifiable UTF-8 char buffer (VBByRefStr) that it copies back
 * after the call, and "ByVal () As Byte" as a pointer to the array's data. Built as
 * libJTNetSPL.so next to the program's .exe, where Mono's probing for "JTNetSPL.dll" finds it.
 */
#include "padstub.h"

#define LIB "JTNetSPL"

/*
 * Writes the stand-in signature to szFile ('\' taken as '/') and fits every string buffer
 * for Mono's copy-back (see padstub_fit_vbbyrefstr). Returns 1 when written, -1 otherwise
 * (the DLL's "zero or negative": no signature).
 */
static int jt_sign(char *szFile, char **messages, int nmessages)
{
    char *path = padstub_unix_path(szFile);
    int ok = 0, i;

    if (path == NULL) {
        padstub_trace(LIB, "no file name given");
    } else {
        ok = padstub_write_bmp(path);
        padstub_trace(LIB, "signature bitmap %s: %s", path, ok ? "written" : strerror(errno));
    }
    for (i = 0; i < nmessages; i++)
        padstub_fit_vbbyrefstr(messages[i]);
    if (padstub_fit_vbbyrefstr(szFile))
        fprintf(stderr, "[%s stand-in] warning: the file name %s has non-ASCII characters; "
                "Mono copies the VB string back cut short, so the caller will not find the "
                "bitmap under its variable\n", LIB, path ? path : "");
    free(path);
    return ok ? 1 : -1;
}

/* Older call: nAmount and szMSG were shown on the pad. lpData (signature data) is left as it is. */
PADSTUB_EXPORT int NCPAD_SIGN(int nPort, int nAmount, char *szMSG, char *szFile,
                              unsigned char *lpData)
{
    (void)lpData;
    padstub_trace(LIB, "NCPAD_SIGN port %d, amount %d, message \"%s\"", nPort, nAmount,
                  szMSG ? szMSG : "");
    return jt_sign(szFile, &szMSG, 1);
}

/* szMessage1..4 were the lines shown on the pad. lpData (signature data) is left as it is. */
PADSTUB_EXPORT int JTPAD_SIGN_EX(int nPort, char *szMessage1, char *szMessage2,
                                 char *szMessage3, char *szMessage4,
                                 char *szFile, unsigned char *lpData)
{
    char *messages[4];
    (void)lpData;
    messages[0] = szMessage1;
    messages[1] = szMessage2;
    messages[2] = szMessage3;
    messages[3] = szMessage4;
    padstub_trace(LIB, "JTPAD_SIGN_EX port %d, message \"%s\"", nPort, szMessage1 ? szMessage1 : "");
    return jt_sign(szFile, messages, 4);
}

/* The port the pad is on: the lowest port number from 1 that is not one of the two excluded. */
PADSTUB_EXPORT int JTPAD_GETPORTNUM(int nExceptPortNum1, int nExceptPortNum2)
{
    int port = 1;
    while (port == nExceptPortNum1 || port == nExceptPortNum2)
        port++;
    return port;
}

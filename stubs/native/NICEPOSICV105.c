/*
 * Stand-in for the NICE signature pad's Windows DLL NICEPOSICV105.dll: writes a blank bitmap
 * where the DLL would put the captured signature (SignDataBmp.bmp in the program's folder).
 * No serial port or pad is opened.
 *
 * Exports the functions src/modSign.vb declares from "NICEPOSICV105.dll" (ByVal () As Byte
 * arrives as a pointer to the array's data). Built as libNICEPOSICV105.so next to the
 * program's .exe, where Mono's probing for "NICEPOSICV105.dll" finds it.
 */
#include "padstub.h"

#define LIB "NICEPOSICV105"

/* Port opened by OpenPort, 0 while none is open. */
static int g_open_port = 0;

/* 1 when iPort >= 1 (the port is then open), 0 otherwise. The baud rate is not checked. */
PADSTUB_EXPORT int OpenPort(int iPort, int iBaud)
{
    padstub_trace(LIB, "OpenPort(%d, %d)", iPort, iBaud);
    if (iPort < 1)
        return 0;
    g_open_port = iPort;
    return 1;
}

PADSTUB_EXPORT int ClosePort(void)
{
    padstub_trace(LIB, "ClosePort (port %d)", g_open_port);
    g_open_port = 0;
    return 1;
}

static void set_errcode(unsigned char *errcode, const char *code)
{
    if (errcode != NULL)
        memcpy(errcode, code, 5); /* four digits and a terminating NUL */
}

/*
 * Writes the stand-in signature to SignDataBmp.bmp in the program's folder and returns 1 with
 * errcode "0000". Returns 0 with errcode "0202" when no port is open or the file can't be
 * written. SeBuf, ReBuf and HexString are not touched (their sizes are not passed).
 */
PADSTUB_EXPORT int NicePosSign(int fcode, unsigned char *SeBuf, unsigned char *ReBuf,
                               unsigned char *HexString, unsigned char *errcode)
{
    char dir[PATH_MAX];
    char path[PATH_MAX + sizeof PADSTUB_SIGN_BMP_NAME + 1];
    (void)SeBuf; (void)ReBuf; (void)HexString;

    padstub_trace(LIB, "NicePosSign(%d)", fcode);
    if (g_open_port == 0) {
        padstub_trace(LIB, "no port open");
        set_errcode(errcode, "0202");
        return 0;
    }
    if (!padstub_program_dir(dir, sizeof dir)) {
        set_errcode(errcode, "0202");
        return 0;
    }
    snprintf(path, sizeof path, "%s/%s", strcmp(dir, "/") == 0 ? "" : dir, PADSTUB_SIGN_BMP_NAME);
    if (!padstub_write_bmp(path)) {
        padstub_trace(LIB, "can't write %s: %s", path, strerror(errno));
        set_errcode(errcode, "0202");
        return 0;
    }
    padstub_trace(LIB, "signature bitmap %s written", path);
    set_errcode(errcode, "0000");
    return 1;
}

/*
 * Stand-in for HLVDD.DLL, the Hardlock dongle driver that 004_FenneVik/src/Hardlock.vb declares
 * (HL_LOGIN ... HL_ERRMSGB). No dongle exists here: every call that asks for the key answers
 * "HW-Key not installed" (3); HL_LOGOUT answers "not initialized" (1), since no login ever succeeded.
 * Nothing is read, written or encoded.
 */
#include <string.h>

#define HL_NOT_INIT 1
#define HL_UNKNOWN_DONGLE 3

short HL_LOGIN(short modad, short remote, unsigned char *id1, unsigned char *id2) { return HL_UNKNOWN_DONGLE; }
short HL_LOGOUT(void) { return HL_NOT_INIT; }
short HL_ABORT(void) { return HL_NOT_INIT; }
short HL_ACCINF(void) { return HL_UNKNOWN_DONGLE; }
short HL_PORTINF(void) { return HL_UNKNOWN_DONGLE; }
short HL_AVAIL(void) { return HL_UNKNOWN_DONGLE; }
short HL_READ(short regis, short *value) { *value = 0; return HL_UNKNOWN_DONGLE; }
short HL_READBL(unsigned char *eeprom) { return HL_UNKNOWN_DONGLE; }
short HL_WRITE(short regis, short value) { return HL_UNKNOWN_DONGLE; }
short HL_WRITEBL(unsigned char *eeprom) { return HL_UNKNOWN_DONGLE; }
short HL_CODE(unsigned char *data, int blocks) { return HL_UNKNOWN_DONGLE; }
short HL_MAXUSER(void) { return HL_UNKNOWN_DONGLE; }
short HL_MEMINF(void) { return HL_UNKNOWN_DONGLE; }
short HL_USERINF(void) { return HL_UNKNOWN_DONGLE; }
short HL_VERSION(void) { return HL_UNKNOWN_DONGLE; }
short HL_HLSVERS(void) { return HL_UNKNOWN_DONGLE; }
short HL_READID(short *idLow, short *idHigh) { *idLow = 0; *idHigh = 0; return HL_UNKNOWN_DONGLE; }

short HL_ERRMSGB(short num, short options, unsigned char *buf, short bufLen)
{
    const char *msg = "HW-Key not installed";
    if (buf != 0 && bufLen > 0) {
        strncpy((char *)buf, msg, (size_t)bufLen - 1);
        buf[bufLen - 1] = 0;
    }
    return 0;
}

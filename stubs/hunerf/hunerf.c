/* Stand-in for hunerf.dll, the library of the HUNE RF key-card encoder (019 AlviLio, mHUNE_RF).
   It is not the encoder: the card on the encoder of port Com is a file, $HUNERF_DIR/hunerf-com<Com>.card
   (HUNERF_DIR defaults to /tmp). KeyCard writes what it is given onto that card; ReadMessage gives
   back what the card holds. Strings come as the VB Declare passes them (ANSI char*, the caller's
   buffer); ReadMessage writes no more into a buffer than the caller's string holds.
   Return codes: 0 done; 1 no encoder on that port; 2 no card on the encoder (or it cannot be written). */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define CARD_GUEST 1

static int card_path(int com, char *path, size_t n)
{
    const char *dir = getenv("HUNERF_DIR");
    if (com < 1) return 1;
    snprintf(path, n, "%s/hunerf-com%d.card", dir && *dir ? dir : "/tmp", com);
    return 0;
}

static const char *s(const char *v) { return v ? v : ""; }

int KeyCard(int Com, int Cardno, int nBlock, int Encrypt, char *CardPass, char *SystemCode, char *HotelCode,
            char *RoomPass, char *Address, char *SDIn, char *STIn, char *SDOut, char *STOut, int Level_Pass,
            int PassMode, int AddressMode, int AddressQty, int TimeMode, int V8, int V16, int V24, int AlwaysOpen,
            int OpenBolt, int TerminateOld, int ValidTimes)
{
    char path[4096];
    FILE *f;
    if (card_path(Com, path, sizeof path)) return 1;
    if (!(f = fopen(path, "w"))) return 2;
    fprintf(f, "%d\n%d\n%d\n%s\n%s\n%s\n%s\n%s\n%s\n%s\n%s\n%s\n", Cardno, CARD_GUEST, Level_Pass, s(CardPass),
            s(SystemCode), s(HotelCode), s(RoomPass), s(Address), s(SDIn), s(STIn), s(SDOut), s(STOut));
    fprintf(f, "%d %d %d %d %d %d %d %d %d %d %d %d %d\n", nBlock, Encrypt, PassMode, AddressMode, AddressQty,
            TimeMode, V8, V16, V24, AlwaysOpen, OpenBolt, TerminateOld, ValidTimes);
    return fclose(f) ? 2 : 0;
}

/* Copies src into the caller's buffer dst, keeping to the length of the string it holds. */
static void put(char *dst, const char *src)
{
    size_t n, m;
    if (!dst) return;
    n = strlen(dst);
    m = strlen(src);
    if (m > n) m = n;
    memcpy(dst, src, m);
    dst[m] = 0;
}

static void line(FILE *f, char *buf, size_t n)
{
    if (!fgets(buf, (int)n, f)) *buf = 0;
    buf[strcspn(buf, "\n")] = 0;
}

int ReadMessage(int Com, int nBlock, int Encrypt, int *CardNumber, int *CardType, int *PassLevel, char *CardPass,
                char *SystemCode, char *Address, char *SDateTime)
{
    char path[4096], v[12][256], when[1024];
    FILE *f;
    int i;
    if (card_path(Com, path, sizeof path)) return 1;
    if (!(f = fopen(path, "r"))) return 2;
    for (i = 0; i < 12; i++) line(f, v[i], sizeof v[i]);
    fclose(f);
    if (CardNumber) *CardNumber = atoi(v[0]);
    if (CardType) *CardType = atoi(v[1]);
    if (PassLevel) *PassLevel = atoi(v[2]);
    put(CardPass, v[3]);
    put(SystemCode, v[4]);
    put(Address, v[7]);
    /* arrival date and time, departure date and time */
    snprintf(when, sizeof when, "%s %s %s %s", v[8], v[9], v[10], v[11]);
    put(SDateTime, when);
    return 0;
}

/*
 * Stand-in for the DeviceNet master card's driver library zdnma (declared in
 * src/ZDNMATest/zdnma.vb); not the card's driver. Built as libzdnma.so beside App.exe, it keeps
 * its own state for two cards of DevType 1 (PCI-5010-D), each with two channels, and answers with
 * the return codes of zdnma.vb. No bus is behind it.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define ERR_OPENED 0x2B
#define ERR_NOTEXIST 0x2C
#define ERR_NOTOPEN 0x2E
#define ERR_INVALIDPARAM 0x2F
#define ERR_INVALIDHANDLE 0x30
#define ERR_CHANNELOPENED 0x36

#define PCI_5010_D 1
#define CARDS 2
#define CHANNELS 2

typedef struct {
    unsigned int dwMacId; /* the other fields of ZDNMA_INITCFG follow; none is read here */
} ZDNMA_INITCFG;

typedef struct {
    char szProdName[32];
    unsigned int dwVendorID, dwDevType, dwMajorRev, dwMinorRev;
    char szSerialNum[16];
    unsigned int dwReserved[2];
} ZDNMA_BOARDINFO;

typedef struct {
    unsigned int handle; /* 0 while not initialised */
} Channel;

typedef struct {
    int opened;
    Channel ch[CHANNELS];
} Card;

static Card cards[CARDS];
static unsigned int last_handle = 0x100;

static Card *find_card(unsigned int DevType, unsigned int DevIndex)
{
    return DevType == PCI_5010_D && DevIndex < CARDS ? &cards[DevIndex] : NULL;
}

static Channel *find_channel(unsigned int handle)
{
    int i, j;

    for (i = 0; i < CARDS; i++)
        for (j = 0; j < CHANNELS; j++)
            if (handle != 0 && cards[i].ch[j].handle == handle)
                return &cards[i].ch[j];
    return NULL;
}

static void drop_channel(Channel *c)
{
    memset(c, 0, sizeof *c);
}

unsigned int ZDNMA_Open(unsigned int DevType, unsigned int DevIndex, unsigned int Reserved)
{
    Card *card = find_card(DevType, DevIndex);

    if (!card)
        return ERR_NOTEXIST;
    if (card->opened)
        return ERR_OPENED;
    card->opened = 1;
    return 0;
}

unsigned int ZDNMA_Close(unsigned int DevType, unsigned int DevIndex)
{
    Card *card = find_card(DevType, DevIndex);
    int j;

    if (!card || !card->opened)
        return ERR_NOTOPEN;
    for (j = 0; j < CHANNELS; j++)
        drop_channel(&card->ch[j]);
    card->opened = 0;
    return 0;
}

unsigned int ZDNMA_ReadBoardInfo(unsigned int DevType, unsigned int DevIndex, ZDNMA_BOARDINFO *pInfo)
{
    Card *card = find_card(DevType, DevIndex);

    if (!card || !card->opened)
        return ERR_NOTOPEN;
    memset(pInfo, 0, sizeof *pInfo);
    strcpy(pInfo->szProdName, "PCI-5010-D");
    pInfo->dwVendorID = 0x1;
    pInfo->dwDevType = DevType;
    pInfo->dwMajorRev = 1;
    pInfo->dwMinorRev = 0;
    snprintf(pInfo->szSerialNum, sizeof pInfo->szSerialNum, "SN%08u", DevIndex);
    return 0;
}

unsigned int ZDNMA_Init(unsigned int DevType, unsigned int DevIndex, unsigned int ChIndex,
                        ZDNMA_INITCFG *Config, unsigned int *pOutHandle)
{
    Card *card = find_card(DevType, DevIndex);

    if (!card || !card->opened)
        return ERR_NOTOPEN;
    if (ChIndex >= CHANNELS || Config->dwMacId > 63)
        return ERR_INVALIDPARAM;
    if (card->ch[ChIndex].handle)
        return ERR_CHANNELOPENED;
    card->ch[ChIndex].handle = ++last_handle;
    *pOutHandle = last_handle;
    return 0;
}

unsigned int ZDNMA_Uninit(unsigned int hdChannel)
{
    Channel *c = find_channel(hdChannel);

    if (!c)
        return ERR_INVALIDHANDLE;
    drop_channel(c);
    return 0;
}

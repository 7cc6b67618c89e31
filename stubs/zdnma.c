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
#define ERR_BUFFERTOOSMALL 0x34
#define ERR_CHANNELOPENED 0x36
#define ERR_INTERNAL 0x39
#define ERR_SLAVEEXIST 0x3C
#define ERR_SLAVENOTEXIST 0x3D
#define ERR_OFFLINE 0x42
#define ERR_DN_NO_SVC 0x08
#define ERR_DN_NO_ATTR 0x14
#define ERR_DN_NO_OBJ 0x16
#define STASLAVE_ONLINE 0x00
#define STAMASTER_AUTOSCAN_ACTIVE 0x41
#define STASLAVE_NO_SUCH_DEVICE 0x4E
#define STAMASTER_IN_IDLE_MODE 0x50

#define PCI_5010_D 1
#define CARDS 2
#define CHANNELS 2
#define SLAVES 64
#define GET_ATTRIBUTE_SINGLE 0x0E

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
    unsigned int dwMacID, dwVendorID, dwProductType, dwProductCode;
    unsigned char bScanType, bPollHz, bStrobeResponseLength, bStrobeCommandLength;
    unsigned char bPollResponseLength, bCosCycResponseLength, bPollCommandLength, bCosCycCommandLength;
    unsigned int dwEprHeartbeat, dwAckTimer, dwInhibitTimer, dwReserved[4];
} ZDNMA_SLAVECONFIG;

/* The data last written to one I/O area of a slave. */
typedef struct IoData {
    struct IoData *next;
    unsigned int area, size;
    unsigned char bytes[];
} IoData;

typedef struct {
    int listed;
    ZDNMA_SLAVECONFIG cfg;
    IoData *io;
} Slave;

typedef struct {
    unsigned int handle; /* 0 while not initialised */
    unsigned int dev_index, ch_index;
    int online, scanning;
    Slave slaves[SLAVES];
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

static Slave *find_slave(Channel *c, unsigned int id)
{
    return id < SLAVES && c->slaves[id].listed ? &c->slaves[id] : NULL;
}

static void drop_slave(Slave *s)
{
    IoData *io, *next;

    for (io = s->io; io; io = next) {
        next = io->next;
        free(io);
    }
    memset(s, 0, sizeof *s);
}

static void drop_channel(Channel *c)
{
    int i;

    for (i = 0; i < SLAVES; i++)
        drop_slave(&c->slaves[i]);
    memset(c, 0, sizeof *c);
}

/* The checks of every I/O and explicit message call: a listed slave on an online channel. */
static unsigned int reach_slave(unsigned int handle, unsigned int id, Slave **s)
{
    Channel *c = find_channel(handle);

    if (!c)
        return ERR_INVALIDHANDLE;
    *s = find_slave(c, id);
    if (!*s)
        return ERR_SLAVENOTEXIST;
    return c->online ? 0 : ERR_OFFLINE;
}

/* Copies n bytes out to a buffer of *size bytes and gives back the count in *size. */
static unsigned int give(const unsigned char *data, unsigned int n, unsigned char *buf, unsigned int *size)
{
    unsigned int room = *size;

    *size = n;
    if (room < n)
        return ERR_BUFFERTOOSMALL;
    memcpy(buf, data, n);
    return 0;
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
    card->ch[ChIndex].dev_index = DevIndex;
    card->ch[ChIndex].ch_index = ChIndex;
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

unsigned int ZDNMA_Online(unsigned int hdChannel)
{
    Channel *c = find_channel(hdChannel);

    if (!c)
        return ERR_INVALIDHANDLE;
    c->online = 1;
    return 0;
}

unsigned int ZDNMA_Offline(unsigned int hdChannel)
{
    Channel *c = find_channel(hdChannel);

    if (!c)
        return ERR_INVALIDHANDLE;
    c->online = 0;
    return 0;
}

unsigned int ZDNMA_StartScan(unsigned int hdChannel)
{
    Channel *c = find_channel(hdChannel);

    if (!c)
        return ERR_INVALIDHANDLE;
    if (!c->online)
        return ERR_OFFLINE;
    c->scanning = 1;
    return 0;
}

unsigned int ZDNMA_StopScan(unsigned int hdChannel)
{
    Channel *c = find_channel(hdChannel);

    if (!c)
        return ERR_INVALIDHANDLE;
    c->scanning = 0;
    return 0;
}

unsigned int ZDNMA_AddSlave(unsigned int hdChannel, ZDNMA_SLAVECONFIG *Config)
{
    Channel *c = find_channel(hdChannel);

    if (!c)
        return ERR_INVALIDHANDLE;
    if (Config->dwMacID >= SLAVES)
        return ERR_INVALIDPARAM;
    if (find_slave(c, Config->dwMacID))
        return ERR_SLAVEEXIST;
    c->slaves[Config->dwMacID].listed = 1;
    c->slaves[Config->dwMacID].cfg = *Config;
    return 0;
}

unsigned int ZDNMA_RemoveSlave(unsigned int hdChannel, unsigned int dwSlaveID)
{
    Channel *c = find_channel(hdChannel);
    Slave *s;

    if (!c)
        return ERR_INVALIDHANDLE;
    s = find_slave(c, dwSlaveID);
    if (!s)
        return ERR_SLAVENOTEXIST;
    drop_slave(s);
    return 0;
}

unsigned int ZDNMA_GetSlaveStatus(unsigned int hdChannel, unsigned int dwSlaveID)
{
    Channel *c = find_channel(hdChannel);

    if (!c)
        return ERR_INVALIDHANDLE;
    if (!find_slave(c, dwSlaveID))
        return STASLAVE_NO_SUCH_DEVICE;
    if (!c->online)
        return STAMASTER_IN_IDLE_MODE;
    return c->scanning ? STAMASTER_AUTOSCAN_ACTIVE : STASLAVE_ONLINE;
}

/* The card's flash is a text file in the working folder, named after the card and channel,
   with one line a slave of the scan list. */
unsigned int ZDNMA_SaveCfg(unsigned int hdChannel)
{
    Channel *c = find_channel(hdChannel);
    char name[64];
    FILE *f;
    int i;

    if (!c)
        return ERR_INVALIDHANDLE;
    snprintf(name, sizeof name, "PCI-5010-D_%u_ch%u.cfg", c->dev_index, c->ch_index);
    f = fopen(name, "w");
    if (!f)
        return ERR_INTERNAL;
    for (i = 0; i < SLAVES; i++) {
        ZDNMA_SLAVECONFIG *g = &c->slaves[i].cfg;

        if (!c->slaves[i].listed)
            continue;
        fprintf(f, "MacID=%u VendorID=%u ProductType=%u ProductCode=%u ScanType=%u PollHz=%u "
                "StrobeResponseLength=%u StrobeCommandLength=%u PollResponseLength=%u "
                "CosCycResponseLength=%u PollCommandLength=%u CosCycCommandLength=%u "
                "EprHeartbeat=%u AckTimer=%u InhibitTimer=%u\n",
                g->dwMacID, g->dwVendorID, g->dwProductType, g->dwProductCode, g->bScanType,
                g->bPollHz, g->bStrobeResponseLength, g->bStrobeCommandLength,
                g->bPollResponseLength, g->bCosCycResponseLength, g->bPollCommandLength,
                g->bCosCycCommandLength, g->dwEprHeartbeat, g->dwAckTimer, g->dwInhibitTimer);
    }
    return fclose(f) == 0 ? 0 : ERR_INTERNAL;
}

unsigned int ZDNMA_WriteSlaveIO(unsigned int hdChannel, unsigned int dwSlaveID, unsigned int dwIOArea,
                                unsigned char *pBuffer, unsigned int dwBufSize, unsigned int dwWaitTime)
{
    Slave *s;
    IoData **at, *io;
    unsigned int ret = reach_slave(hdChannel, dwSlaveID, &s);

    if (ret)
        return ret;
    io = malloc(sizeof *io + dwBufSize);
    if (!io)
        return ERR_INTERNAL;
    io->area = dwIOArea;
    io->size = dwBufSize;
    memcpy(io->bytes, pBuffer, dwBufSize);
    for (at = &s->io; *at && (*at)->area != dwIOArea; at = &(*at)->next)
        ;
    io->next = *at ? (*at)->next : NULL;
    free(*at);
    *at = io;
    return 0;
}

/* A loopback: gives back the bytes last written to the slave's area, else as many zero bytes
   as the slave's poll response length. */
unsigned int ZDNMA_ReadSlaveIO(unsigned int hdChannel, unsigned int dwSlaveID, unsigned int dwIOArea,
                               unsigned char *pBuffer, unsigned int *dwBufSize, unsigned int dwWaitTime)
{
    static const unsigned char zeros[256];
    Slave *s;
    IoData *io;
    unsigned int ret = reach_slave(hdChannel, dwSlaveID, &s);

    if (ret)
        return ret;
    for (io = s->io; io; io = io->next)
        if (io->area == dwIOArea)
            return give(io->bytes, io->size, pBuffer, dwBufSize);
    return give(zeros, s->cfg.bPollResponseLength, pBuffer, dwBufSize);
}

/* Answers Get_Attribute_Single of the Identity object (class 1, instance 1) for vendor ID,
   product type and product code (attributes 1 to 3), as two bytes, low byte first. */
unsigned int ZDNMA_EMRequest(unsigned int hdChannel, unsigned int dwSlaveID, unsigned int dwService,
                             unsigned int dwClassID, unsigned int dwInstanceID, unsigned char *pServiceData,
                             unsigned int dwSize, unsigned char *pReceiveData, unsigned int *dwRecSize,
                             unsigned int dwWaitTime)
{
    Slave *s;
    unsigned int value, ret = reach_slave(hdChannel, dwSlaveID, &s);
    unsigned char reply[2];

    if (ret)
        return ret;
    if (dwService != GET_ATTRIBUTE_SINGLE)
        return ERR_DN_NO_SVC;
    if (dwClassID != 1 || dwInstanceID != 1)
        return ERR_DN_NO_OBJ;
    switch (dwSize ? pServiceData[0] : 0) {
    case 1:
        value = s->cfg.dwVendorID;
        break;
    case 2:
        value = s->cfg.dwProductType;
        break;
    case 3:
        value = s->cfg.dwProductCode;
        break;
    default:
        return ERR_DN_NO_ATTR;
    }
    reply[0] = value & 0xFF;
    reply[1] = (value >> 8) & 0xFF;
    return give(reply, 2, pReceiveData, dwRecSize);
}

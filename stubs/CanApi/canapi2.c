/*
 * Stand-in for canapi2.dll, the CAN adapter driver (CAN-API 2) that 004_FenneVik/src/CanApi2.vb calls.
 * No CAN adapter exists here. This driver offers one adapter (device "pcan_usb", hardware handle 1)
 * whose bus is a UDP socket: every frame a client writes goes as one 14-byte datagram (the TCANMsg
 * layout: identifier long little endian, message type byte, data length byte, 8 data bytes) to
 * 127.0.0.1:2830 (another port through the environment variable CANAPI2_STANDIN_PORT), where the
 * device stand-in (stubs/device) answers; its frames come back the same way and are handed to every
 * client of the net whose registered identifier ranges (CAN_RegisterMsg) take them.
 * Nets, clients and message ranges live in this process only. The bus has no bit rate, so frames
 * pass at whatever rate is set. Only the functions the program calls are here.
 *
 * Parameter numbers (CAN_Get/SetHwParam, CAN_GetNetParam, CAN_GetClientParam):
 *   hardware: 1 no-auto-reset flag (kept as 0/1), 2 hardware type, 3 description (text),
 *             6 net handle, 7 bit rate (BTR0BTR1 word), 49 listen only, 50 device number
 *   net:      3 name (text), 6 hardware handle, 7 bit rate, 20 clients (one byte per client handle,
 *             1 = that client is connected)
 *   client:   3 name (text)
 */
#include <arpa/inet.h>
#include <errno.h>
#include <fcntl.h>
#include <netinet/in.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <sys/time.h>
#include <unistd.h>

#define ERR_OK 0x0
#define ERR_QRCVEMPTY 0x20
#define ERR_QXMTFULL 0x80
#define ERR_NODRIVER 0x200
#define ERR_NETINUSE 0x800
#define ERR_ILLHW 0x1400
#define ERR_ILLNET 0x1800
#define ERR_ILLCLIENT 0x1C00
#define ERR_RESOURCE 0x2000
#define ERR_ILLPARAMTYPE 0x4000

#define P_NO_AUTO_RESET 1
#define P_HWTYPE 2
#define P_NAME 3
#define P_HWNET 6
#define P_BAUDRATE 7
#define P_NETCLIENTS 20
#define P_LISTEN_ONLY 49
#define P_DEVICENR 50

#define MAX_NET 32
#define MAX_CLIENT 64
#define MAX_RANGES 16
#define QUEUE_LEN 1024

#pragma pack(push, 1)
typedef struct { int32_t id; uint8_t type; uint8_t len; uint8_t data[8]; } TCANMsg;
typedef struct { int32_t millis; int16_t millis_overflow; int16_t micros; } TCANTimestamp;
#pragma pack(pop)

typedef struct { int used; char name[21]; uint8_t hw; int32_t btr; } Net;
typedef struct { int32_t lo, hi; uint8_t extended; } Range;
typedef struct {
    int used; char name[41]; uint8_t net;
    Range ranges[MAX_RANGES]; int nranges;
    TCANMsg queue[QUEUE_LEN]; TCANTimestamp stamps[QUEUE_LEN]; int head, count;
} Client;

static int device_selected;
static struct { int32_t type, devnr, btr, no_auto_reset, listen_only; uint8_t net; } hw = { 11, 0, 0x813A, 0, 0, 0 };
static Net nets[MAX_NET + 1];
static Client clients[MAX_CLIENT];
static int sock = -1;
static struct sockaddr_in peer;

static TCANTimestamp now_stamp(void)
{
    struct timeval tv;
    gettimeofday(&tv, 0);
    TCANTimestamp t;
    uint64_t ms = (uint64_t)tv.tv_sec * 1000 + tv.tv_usec / 1000;
    t.millis = (int32_t)ms;
    t.millis_overflow = (int16_t)(ms >> 32);
    t.micros = (int16_t)(tv.tv_usec % 1000);
    return t;
}

static int open_bus(void)
{
    if (sock >= 0) return 1;
    sock = socket(AF_INET, SOCK_DGRAM, 0);
    if (sock < 0) return 0;
    fcntl(sock, F_SETFL, fcntl(sock, F_GETFL, 0) | O_NONBLOCK);
    const char *port = getenv("CANAPI2_STANDIN_PORT");
    memset(&peer, 0, sizeof peer);
    peer.sin_family = AF_INET;
    peer.sin_port = htons(port ? (uint16_t)atoi(port) : 2830);
    peer.sin_addr.s_addr = htonl(INADDR_LOOPBACK);
    return 1;
}

/* Takes every frame waiting on the bus and queues it for the clients whose ranges take it. */
static void poll_bus(void)
{
    uint8_t buf[64];
    if (sock < 0) return;
    for (;;) {
        ssize_t n = recv(sock, buf, sizeof buf, 0);
        if (n < 0) break;
        if (n < (ssize_t)sizeof(TCANMsg)) continue;
        TCANMsg msg;
        memcpy(&msg, buf, sizeof msg);
        TCANTimestamp stamp = now_stamp();
        for (int c = 1; c < MAX_CLIENT; c++) {
            Client *cl = &clients[c];
            if (!cl->used || !cl->net) continue;
            for (int r = 0; r < cl->nranges; r++) {
                Range *rg = &cl->ranges[r];
                if (((msg.type & 2) != 0) == rg->extended && msg.id >= rg->lo && msg.id <= rg->hi) {
                    if (cl->count < QUEUE_LEN) {
                        int tail = (cl->head + cl->count) % QUEUE_LEN;
                        cl->queue[tail] = msg;
                        cl->stamps[tail] = stamp;
                        cl->count++;
                    }
                    break;
                }
            }
        }
    }
}

static int valid_client(uint8_t h) { return h > 0 && h < MAX_CLIENT && clients[h].used; }
static int valid_net(uint8_t h) { return h > 0 && h <= MAX_NET && nets[h].used; }

static void copy_text(char *dst, int len, const char *src)
{
    if (!dst || len <= 0) return;
    strncpy(dst, src, (size_t)len - 1);
    dst[len - 1] = 0;
}

int CAN_SetDeviceName(const char *name)
{
    device_selected = name && strcmp(name, "pcan_usb") == 0;
    return device_selected ? ERR_OK : ERR_NODRIVER;
}

int CAN_GetHwParam(uint8_t hHw, int16_t param, void *buff, int16_t len)
{
    if (!device_selected || hHw != 1) return ERR_ILLHW;
    int32_t *value = (int32_t *)buff;
    switch (param) {
    case P_NAME: copy_text((char *)buff, len, "CAN-UDP stand-in"); return ERR_OK;
    case P_HWTYPE: *value = hw.type; return ERR_OK;
    case P_HWNET: *value = hw.net; return ERR_OK;
    case P_BAUDRATE: *value = hw.btr; return ERR_OK;
    case P_NO_AUTO_RESET: *value = hw.no_auto_reset; return ERR_OK;
    case P_LISTEN_ONLY: *value = hw.listen_only; return ERR_OK;
    case P_DEVICENR: *value = hw.devnr; return ERR_OK;
    }
    return ERR_ILLPARAMTYPE;
}

int CAN_SetHwParam(uint8_t hHw, int16_t param, int32_t value)
{
    if (!device_selected || hHw != 1) return ERR_ILLHW;
    switch (param) {
    case P_BAUDRATE: hw.btr = value & 0xFFFF; if (hw.net) nets[hw.net].btr = hw.btr; return ERR_OK;
    case P_NO_AUTO_RESET: hw.no_auto_reset = value != 0; return ERR_OK;
    case P_LISTEN_ONLY: hw.listen_only = value != 0; return ERR_OK;
    case P_DEVICENR: hw.devnr = value; return ERR_OK;
    }
    return ERR_ILLPARAMTYPE;
}

int CAN_RegisterNet(uint8_t hNet, const char *name, uint8_t hHw, uint16_t btr)
{
    if (hNet == 0 || hNet > MAX_NET) return ERR_ILLNET;
    if (nets[hNet].used) return ERR_NETINUSE;
    if (hHw != 1) return ERR_ILLHW;
    for (int n = 1; n <= MAX_NET; n++)
        if (nets[n].used && strncmp(nets[n].name, name ? name : "", 20) == 0) return ERR_NETINUSE;
    nets[hNet].used = 1;
    copy_text(nets[hNet].name, sizeof nets[hNet].name, name ? name : "");
    nets[hNet].hw = hHw;
    nets[hNet].btr = btr;
    hw.net = hNet;
    hw.btr = btr;
    return ERR_OK;
}

int CAN_RemoveNet(uint8_t hNet)
{
    if (!valid_net(hNet)) return ERR_ILLNET;
    for (int c = 1; c < MAX_CLIENT; c++)
        if (clients[c].used && clients[c].net == hNet) return ERR_NETINUSE;
    nets[hNet].used = 0;
    if (hw.net == hNet) hw.net = 0;
    return ERR_OK;
}

int CAN_RegisterClient(const char *name, int32_t hWnd, uint8_t *hClient)
{
    for (int c = 1; c < MAX_CLIENT; c++) {
        if (!clients[c].used) {
            memset(&clients[c], 0, sizeof clients[c]);
            clients[c].used = 1;
            copy_text(clients[c].name, sizeof clients[c].name, name ? name : "");
            *hClient = (uint8_t)c;
            return ERR_OK;
        }
    }
    return ERR_RESOURCE;
}

int CAN_ConnectToNet(uint8_t hClient, const char *netName, uint8_t *hNet)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    for (int n = 1; n <= MAX_NET; n++) {
        if (nets[n].used && strncmp(nets[n].name, netName ? netName : "", 20) == 0) {
            if (!open_bus()) return ERR_RESOURCE;
            clients[hClient].net = (uint8_t)n;
            *hNet = (uint8_t)n;
            return ERR_OK;
        }
    }
    return ERR_ILLNET;
}

int CAN_DisconnectFromNet(uint8_t hClient, uint8_t hNet)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    if (clients[hClient].net != hNet) return ERR_ILLNET;
    clients[hClient].net = 0;
    clients[hClient].nranges = 0;
    clients[hClient].count = 0;
    return ERR_OK;
}

int CAN_RemoveClient(uint8_t hClient)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    clients[hClient].used = 0;
    return ERR_OK;
}

int CAN_RegisterMsg(uint8_t hClient, uint8_t hNet, const TCANMsg *msg1, const TCANMsg *msg2)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    if (clients[hClient].net != hNet) return ERR_ILLNET;
    Client *cl = &clients[hClient];
    if (cl->nranges >= MAX_RANGES) return ERR_RESOURCE;
    Range *rg = &cl->ranges[cl->nranges++];
    rg->lo = msg1->id < msg2->id ? msg1->id : msg2->id;
    rg->hi = msg1->id < msg2->id ? msg2->id : msg1->id;
    rg->extended = (msg1->type & 2) != 0;
    return ERR_OK;
}

int CAN_RemoveAllMsgs(uint8_t hClient, uint8_t hNet)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    clients[hClient].nranges = 0;
    return ERR_OK;
}

/* The bus of the stand-in never fails: status 0 while the adapter is there. */
int CAN_Status(uint8_t hHw)
{
    return hHw == 1 ? ERR_OK : ERR_ILLHW;
}

/* Drops the frames waiting in every client's queue, as a reset of the controller does. */
int CAN_ResetHardware(uint8_t hHw)
{
    if (hHw != 1) return ERR_ILLHW;
    poll_bus();
    for (int c = 1; c < MAX_CLIENT; c++) clients[c].count = 0;
    return ERR_OK;
}

int CAN_ResetClient(uint8_t hClient)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    poll_bus();
    clients[hClient].count = 0;
    return ERR_OK;
}

int CAN_Write(uint8_t hClient, uint8_t hNet, const TCANMsg *msg, TCANTimestamp *sendTime)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    if (!valid_net(hNet) || clients[hClient].net != hNet) return ERR_ILLNET;
    if (hw.listen_only) return ERR_OK;
    TCANMsg out = *msg;
    if (out.len > 8) out.len = 8;
    if (sendto(sock, &out, sizeof out, 0, (struct sockaddr *)&peer, sizeof peer) < 0)
        return errno == EAGAIN || errno == EWOULDBLOCK ? ERR_QXMTFULL : ERR_RESOURCE;
    return ERR_OK;
}

int CAN_Read(uint8_t hClient, TCANMsg *msg, uint8_t *hRcvNet, TCANTimestamp *rcvTime)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    poll_bus();
    Client *cl = &clients[hClient];
    if (cl->count == 0) return ERR_QRCVEMPTY;
    *msg = cl->queue[cl->head];
    if (rcvTime) *rcvTime = cl->stamps[cl->head];
    if (hRcvNet) *hRcvNet = cl->net;
    cl->head = (cl->head + 1) % QUEUE_LEN;
    cl->count--;
    return ERR_OK;
}

int CAN_GetNetParam(uint8_t hNet, int16_t param, void *buff, int16_t len)
{
    if (!valid_net(hNet)) return ERR_ILLNET;
    int32_t *value = (int32_t *)buff;
    switch (param) {
    case P_NAME: copy_text((char *)buff, len, nets[hNet].name); return ERR_OK;
    case P_HWNET: *value = nets[hNet].hw; return ERR_OK;
    case P_BAUDRATE: *value = nets[hNet].btr; return ERR_OK;
    case P_NETCLIENTS:
        memset(buff, 0, (size_t)len);
        for (int c = 1; c < MAX_CLIENT && c < len; c++)
            if (clients[c].used && clients[c].net == hNet) ((uint8_t *)buff)[c] = 1;
        return ERR_OK;
    }
    return ERR_ILLPARAMTYPE;
}

int CAN_GetClientParam(uint8_t hClient, int16_t param, void *buff, int16_t len)
{
    if (!valid_client(hClient)) return ERR_ILLCLIENT;
    if (param == P_NAME) { copy_text((char *)buff, len, clients[hClient].name); return ERR_OK; }
    return ERR_ILLPARAMTYPE;
}

int CAN_VersionInfo(char *text)
{
    strcpy(text, "CAN-API2 stand-in driver: CAN frames over UDP to the device stand-in");
    return ERR_OK;
}

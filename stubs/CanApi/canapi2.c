/*
 * Stand-in for the CAN adapter driver canapi2.dll (CAN-API 2) that 004_FenneVik/src/CanApi2.vb loads by
 * P/Invoke. There is no CAN hardware here: the stand-in offers one adapter, hardware handle 1 under the
 * driver name "pcan_lan" (a CAN-over-network gateway), and carries its CAN frames over UDP to the device
 * stand-in (stubs/device), one frame per datagram of 14 bytes: identifier (Int32, low byte first),
 * message type, data length, 8 data bytes. The device answers to the sender; the answered frames go to
 * every client on the adapter's net whose RegisterMsg ranges accept them, and Read hands them out.
 * A second adapter, hardware handle 1 under the driver name "pcan_usb", is present while
 * CANAPI2_DEVICE2 is set. SetDeviceName chooses the driver the other calls go to; each driver keeps
 * its own adapter, nets and clients.
 *
 * Target: 127.0.0.1:2830, or CANAPI2_DEVICE=host[:port] from the environment; the second adapter's
 * CANAPI2_DEVICE2=host[:port] (port 2830 when left out).
 *
 * Only the entry points the program calls (CAN.vb, Kommunikation.vb, MainModule.MenusAndFormulas.vb, frmSelectCanHW.vb):
 * SetDeviceName, Get/SetHwParam, GetNetParam, GetClientParam, RegisterClient, RemoveClient, RegisterNet,
 * RemoveNet, ConnectToNet, DisconnectFromNet, RegisterMsg, RemoveAllMsgs, ResetClient, ResetHardware,
 * Status, Read, Write, VersionInfo. Handles, nets, clients and filters live in this process.
 *
 * Parameter numbers (the enums HwParam, NetParam, ClientParam and Net_Client in CanApi2.Enums.vb):
 *   hardware  1 no automatic reset, the program's scan marker (NO_AUTO_RESET, set/read: kept as 0 or 1)
 *             2 type (GET_TYP, read)          3 description (GET_DSC, text)   6 net handle (NET_HND, read)
 *             7 bit timing BTR0BTR1 (set)     49 listen only (set)            50 device number (DEV_NR)
 *   net       3 name (GET_NET_NAME)            6 hardware handle (GET_HW_HND)  7 bit timing (GET_BAUDRATE)
 *             20 clients (GET_CLIENTS): one byte per client handle, 1 (NETCLIENT_EXISTENT) = on this net
 *   client    3 name (GET_NAME)
 * Integer parameters take wBuffLen 0 or >= 4 (the program passes 0).
 *
 * Status of the adapter: a frame the target refuses (no device listening: ICMP port unreachable) counts
 * as a frame nobody acknowledged and sets ERR_BUSHEAVY; ResetHardware or the next frame received clears
 * it. In listen-only mode Write puts nothing on the wire.
 */
#include <errno.h>
#include <fcntl.h>
#include <netdb.h>
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <sys/types.h>
#include <time.h>
#include <unistd.h>

#define ERR_OK 0x0
#define ERR_BUSHEAVY 0x8
#define ERR_QRCVEMPTY 0x20
#define ERR_NODRIVER 0x200
#define ERR_HWINUSE 0x400
#define ERR_NETINUSE 0x800
#define ERR_ILLHW 0x1400
#define ERR_ILLNET 0x1800
#define ERR_ILLCLIENT 0x1C00
#define ERR_RESOURCE 0x2000
#define ERR_ILLPARAMTYPE 0x4000
#define ERR_ILLPARAMVAL 0x8000

#define MSGTYPE_EXTENDED 0x2
#define MAX_STANDARD_ID 0x7FF
#define MAX_EXTENDED_ID 0x1FFFFFFF

#define HW_GET_TYP 2
#define HW_NAME 3
#define HW_NET 6
#define HW_BTR0BTR1 7
#define HW_NO_AUTO_RESET 1
#define HW_LISTEN_ONLY 49
#define HW_DEVICENR 50
#define NET_NAME 3
#define NET_HW 6
#define NET_BAUDRATE 7
#define NET_CLIENTS 20
#define CLIENT_NAME 3
#define NETCLIENT_EXISTENT 1

#define MAX_NET 32
#define MAX_CLIENT 63
#define MAX_NAMELEN 20
#define MAX_CLIENTNAMELEN 40
#define MAX_RANGES 64
#define QUEUE_LEN 4096

#define ADAPTER_HW 1
#define ADAPTER_TYPE 1
#define DEFAULT_PORT "2830"

#pragma pack(push, 1)
typedef struct {
    int lIdentifier;
    unsigned char cMsgType;
    unsigned char cDataLength;
    unsigned char cData[8];
} TCANMsg;

typedef struct {
    int millis;
    short millis_overflow;
    short micros;
} TCANTimestamp;
#pragma pack(pop)

typedef struct {
    TCANMsg msg;
    unsigned char net;
    TCANTimestamp time;
} Received;

typedef struct {
    unsigned char net;
    int extended;
    int from, to;
} Range;

typedef struct {
    int used;
    char name[MAX_NAMELEN + 1];
    unsigned char hw;
} Net;

typedef struct {
    int used;
    char name[MAX_CLIENTNAMELEN + 1];
    unsigned char nets[MAX_NET + 1];
    Range ranges[MAX_RANGES];
    int rangeCount;
    Received queue[QUEUE_LEN];
    int head, count;
} Client;

/* A driver with its adapter (hardware 1) and the nets and clients it keeps. */
typedef struct {
    const char *name, *dsc, *env;     /* driver name, adapter description, setting that names its bus */
    Net *nets;                        /* MAX_NET + 1 */
    Client *clients;                  /* MAX_CLIENT + 1 */
    unsigned char hwNet;              /* net the adapter is on, 0 = none */
    int hwBtr, hwNoAutoReset, hwListenOnly, hwDeviceNr, hwStatus;
    int sock;
} Driver;

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static Net nets[2][MAX_NET + 1];
static Client clients[2][MAX_CLIENT + 1];
static Driver drivers[2] = { { "pcan_lan", "CAN over UDP", "CANAPI2_DEVICE", nets[0], clients[0], .sock = -1 },
                             { "pcan_usb", "CAN over UDP 2", "CANAPI2_DEVICE2", nets[1], clients[1], .sock = -1 } };
static Driver *D = &drivers[0];       /* the driver SetDeviceName chose */
static struct timespec started;

static void stamp(TCANTimestamp *t)
{
    struct timespec now;
    long long us;
    if (started.tv_sec == 0 && started.tv_nsec == 0)
        clock_gettime(CLOCK_MONOTONIC, &started);
    clock_gettime(CLOCK_MONOTONIC, &now);
    us = (long long)(now.tv_sec - started.tv_sec) * 1000000 + (now.tv_nsec - started.tv_nsec) / 1000;
    if (t == NULL)
        return;
    t->millis = (int)(unsigned int)(us / 1000);
    t->millis_overflow = (short)((us / 1000) >> 32);
    t->micros = (short)(us % 1000);
}

/* Opens the adapter's socket, connected to the device stand-in (host[:port] from its setting). */
static int openSocket(void)
{
    struct addrinfo hints, *res = NULL;
    char host[256] = "127.0.0.1";
    const char *port = DEFAULT_PORT;
    const char *env = getenv(D->env);
    char *colon;
    int s;

    if (D->sock >= 0)
        return 0;
    if (env != NULL && *env != 0) {
        strncpy(host, env, sizeof(host) - 1);
        colon = strrchr(host, ':');
        if (colon != NULL) {
            *colon = 0;
            port = env + (colon - host) + 1;
        }
    }
    memset(&hints, 0, sizeof(hints));
    hints.ai_family = AF_INET;
    hints.ai_socktype = SOCK_DGRAM;
    if (getaddrinfo(host, port, &hints, &res) != 0 || res == NULL)
        return ERR_RESOURCE;
    s = socket(AF_INET, SOCK_DGRAM, 0);
    if (s < 0 || connect(s, res->ai_addr, res->ai_addrlen) != 0) {
        if (s >= 0)
            close(s);
        freeaddrinfo(res);
        return ERR_RESOURCE;
    }
    freeaddrinfo(res);
    fcntl(s, F_SETFL, fcntl(s, F_GETFL) | O_NONBLOCK);
    D->sock = s;
    return 0;
}

static void closeSocket(void)
{
    if (D->sock >= 0)
        close(D->sock);
    D->sock = -1;
}

static int accepts(const Client *c, unsigned char net, const TCANMsg *m)
{
    int i, extended = (m->cMsgType & MSGTYPE_EXTENDED) != 0;
    for (i = 0; i < c->rangeCount; i++) {
        const Range *r = &c->ranges[i];
        if (r->net == net && r->extended == extended && m->lIdentifier >= r->from && m->lIdentifier <= r->to)
            return 1;
    }
    return 0;
}

/* Puts a frame of the bus into the queue of every client on the net that accepts it, except skip. */
static void deliver(unsigned char net, const TCANMsg *m, int skip)
{
    int i;
    TCANTimestamp t;
    stamp(&t);
    for (i = 1; i <= MAX_CLIENT; i++) {
        Client *c = &D->clients[i];
        Received *r;
        if (!c->used || i == skip || !c->nets[net] || !accepts(c, net, m) || c->count == QUEUE_LEN)
            continue;
        r = &c->queue[(c->head + c->count) % QUEUE_LEN];
        r->msg = *m;
        r->net = net;
        r->time = t;
        c->count++;
    }
}

/* Takes what the device sent to the adapter; keep = 0 throws it away (controller reset). */
static void drain(int keep)
{
    unsigned char f[64];
    TCANMsg m;
    ssize_t n;
    if (D->sock < 0)
        return;
    for (;;) {
        n = recv(D->sock, f, sizeof(f), 0);
        if (n < 0) {
            if (errno == ECONNREFUSED) {
                D->hwStatus |= ERR_BUSHEAVY;
                continue;
            }
            if (errno == EINTR)
                continue;
            return;
        }
        if (n != 14 || f[5] > 8)
            continue;
        D->hwStatus &= ~ERR_BUSHEAVY;
        if (!keep || D->hwNet == 0)
            continue;
        memcpy(&m, f, 14);
        m.lIdentifier = f[0] | f[1] << 8 | f[2] << 16 | (int)((unsigned int)f[3] << 24);
        deliver(D->hwNet, &m, 0);
    }
}

static int hwValid(unsigned char hHw)
{
    return hHw == ADAPTER_HW;
}

static Client *client(unsigned char hClient)
{
    if (hClient < 1 || hClient > MAX_CLIENT || !D->clients[hClient].used)
        return NULL;
    return &D->clients[hClient];
}

static Net *net(unsigned char hNet)
{
    if (hNet < 1 || hNet > MAX_NET || !D->nets[hNet].used)
        return NULL;
    return &D->nets[hNet];
}

static int putInt(void *pBuff, short wBuffLen, int value)
{
    if (pBuff == NULL || (wBuffLen != 0 && wBuffLen < 4))
        return ERR_ILLPARAMVAL;
    memcpy(pBuff, &value, 4);
    return ERR_OK;
}

static int putText(void *pBuff, short wBuffLen, const char *text)
{
    if (pBuff == NULL || wBuffLen < 1)
        return ERR_ILLPARAMVAL;
    strncpy((char *)pBuff, text, (size_t)wBuffLen - 1);
    ((char *)pBuff)[wBuffLen - 1] = 0;
    return ERR_OK;
}

/* Client hClient (into *pc) that has connected to net hNet: ERR_OK, ERR_ILLCLIENT or ERR_ILLNET. Under the lock. */
static int clientOnNet(unsigned char hClient, unsigned char hNet, Client **pc)
{
    *pc = client(hClient);
    if (*pc == NULL)
        return ERR_ILLCLIENT;
    if (net(hNet) == NULL || !(*pc)->nets[hNet])
        return ERR_ILLNET;
    return ERR_OK;
}

static int validId(const TCANMsg *m)
{
    int max = (m->cMsgType & MSGTYPE_EXTENDED) ? MAX_EXTENDED_ID : MAX_STANDARD_ID;
    return m->lIdentifier >= 0 && m->lIdentifier <= max;
}

int CAN_SetDeviceName(const char *DeviceName)
{
    int i, result = ERR_NODRIVER;
    const char *bus;
    pthread_mutex_lock(&lock);
    for (i = 0; i < 2; i++) {
        bus = getenv(drivers[i].env);
        if (DeviceName != NULL && strcmp(DeviceName, drivers[i].name) == 0 && (i == 0 || (bus != NULL && *bus != 0))) {
            D = &drivers[i];
            result = ERR_OK;
        }
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_GetHwParam(unsigned char hHw, short wParam, void *pBuff, short wBuffLen)
{
    int result;
    pthread_mutex_lock(&lock);
    if (!hwValid(hHw))
        result = ERR_ILLHW;
    else
        switch (wParam) {
        case HW_GET_TYP: result = putInt(pBuff, wBuffLen, ADAPTER_TYPE); break;
        case HW_NAME: result = putText(pBuff, wBuffLen, D->dsc); break;
        case HW_NET: result = putInt(pBuff, wBuffLen, D->hwNet); break;
        case HW_BTR0BTR1: result = putInt(pBuff, wBuffLen, D->hwBtr); break;
        case HW_NO_AUTO_RESET: result = putInt(pBuff, wBuffLen, D->hwNoAutoReset); break;
        case HW_LISTEN_ONLY: result = putInt(pBuff, wBuffLen, D->hwListenOnly); break;
        case HW_DEVICENR: result = putInt(pBuff, wBuffLen, D->hwDeviceNr); break;
        default: result = ERR_ILLPARAMTYPE; break;
        }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_SetHwParam(unsigned char hHw, short wParam, int Value)
{
    int result = ERR_OK;
    pthread_mutex_lock(&lock);
    if (!hwValid(hHw))
        result = ERR_ILLHW;
    else
        switch (wParam) {
        case HW_BTR0BTR1: D->hwBtr = Value & 0xFFFF; break;
        case HW_NO_AUTO_RESET: D->hwNoAutoReset = Value != 0; break;
        case HW_LISTEN_ONLY: D->hwListenOnly = Value != 0; break;
        case HW_DEVICENR: D->hwDeviceNr = Value; break;
        default: result = ERR_ILLPARAMTYPE; break;
        }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_GetNetParam(unsigned char hNet, short wParam, void *pBuff, short wBuffLen)
{
    int result, i;
    Net *n;
    pthread_mutex_lock(&lock);
    n = net(hNet);
    if (n == NULL)
        result = ERR_ILLNET;
    else
        switch (wParam) {
        case NET_NAME: result = putText(pBuff, wBuffLen, n->name); break;
        case NET_HW: result = putInt(pBuff, wBuffLen, n->hw); break;
        case NET_BAUDRATE: result = putInt(pBuff, wBuffLen, D->hwBtr); break;
        case NET_CLIENTS:
            if (pBuff == NULL || wBuffLen < 1) {
                result = ERR_ILLPARAMVAL;
                break;
            }
            for (i = 0; i < wBuffLen; i++)
                ((unsigned char *)pBuff)[i] = (i >= 1 && i <= MAX_CLIENT && D->clients[i].used && D->clients[i].nets[hNet]) ? NETCLIENT_EXISTENT : 0;
            result = ERR_OK;
            break;
        default: result = ERR_ILLPARAMTYPE; break;
        }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_GetClientParam(unsigned char hClient, short wParam, void *pBuff, short wBuffLen)
{
    int result;
    Client *c;
    pthread_mutex_lock(&lock);
    c = client(hClient);
    if (c == NULL)
        result = ERR_ILLCLIENT;
    else if (wParam == CLIENT_NAME)
        result = putText(pBuff, wBuffLen, c->name);
    else
        result = ERR_ILLPARAMTYPE;
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_RegisterClient(const char *Name, int hWnd, unsigned char *hClient)
{
    int i, result = ERR_RESOURCE;
    pthread_mutex_lock(&lock);
    for (i = 1; i <= MAX_CLIENT; i++)
        if (!D->clients[i].used) {
            memset(&D->clients[i], 0, sizeof(Client));
            D->clients[i].used = 1;
            strncpy(D->clients[i].name, Name != NULL ? Name : "", MAX_CLIENTNAMELEN);
            *hClient = (unsigned char)i;
            result = ERR_OK;
            break;
        }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_ConnectToNet(unsigned char hClient, const char *lpszNetName, unsigned char *hNet)
{
    int i, result = ERR_ILLNET;
    Client *c;
    pthread_mutex_lock(&lock);
    c = client(hClient);
    if (c == NULL)
        result = ERR_ILLCLIENT;
    else
        for (i = 1; i <= MAX_NET; i++)
            if (D->nets[i].used && lpszNetName != NULL && strcmp(D->nets[i].name, lpszNetName) == 0) {
                c->nets[i] = 1;
                *hNet = (unsigned char)i;
                result = ERR_OK;
                break;
            }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_RegisterNet(unsigned char hNet, const char *lpszName, unsigned char hHw, unsigned short wBTR0BTR1)
{
    int i, result = ERR_OK;
    pthread_mutex_lock(&lock);
    if (hNet < 1 || hNet > MAX_NET)
        result = ERR_ILLNET;
    else if (D->nets[hNet].used)
        result = ERR_NETINUSE;
    else if (!hwValid(hHw))
        result = ERR_ILLHW;
    else if (D->hwNet != 0)
        result = ERR_HWINUSE;
    else if (lpszName == NULL || *lpszName == 0 || strlen(lpszName) > MAX_NAMELEN)
        result = ERR_ILLPARAMVAL;
    else {
        for (i = 1; i <= MAX_NET; i++)
            if (D->nets[i].used && strcmp(D->nets[i].name, lpszName) == 0)
                result = ERR_NETINUSE;
        if (result == ERR_OK)
            result = openSocket();
        if (result == ERR_OK) {
            D->nets[hNet].used = 1;
            strcpy(D->nets[hNet].name, lpszName);
            D->nets[hNet].hw = hHw;
            D->hwNet = hNet;
            D->hwBtr = wBTR0BTR1;
            D->hwStatus = 0;
        }
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_RemoveNet(unsigned char hNet)
{
    int i, result = ERR_OK;
    pthread_mutex_lock(&lock);
    if (net(hNet) == NULL)
        result = ERR_ILLNET;
    else {
        for (i = 1; i <= MAX_CLIENT; i++)
            if (D->clients[i].used && D->clients[i].nets[hNet])
                result = ERR_NETINUSE;
        if (result == ERR_OK) {
            if (D->hwNet == hNet) {
                D->hwNet = 0;
                closeSocket();
            }
            memset(&D->nets[hNet], 0, sizeof(Net));
        }
    }
    pthread_mutex_unlock(&lock);
    return result;
}

static void dropRanges(Client *c, unsigned char hNet)
{
    int i, j = 0;
    for (i = 0; i < c->rangeCount; i++)
        if (c->ranges[i].net != hNet)
            c->ranges[j++] = c->ranges[i];
    c->rangeCount = j;
}

int CAN_DisconnectFromNet(unsigned char hClient, unsigned char hNet)
{
    int result = ERR_OK;
    Client *c;
    pthread_mutex_lock(&lock);
    result = clientOnNet(hClient, hNet, &c);
    if (result == ERR_OK) {
        c->nets[hNet] = 0;
        dropRanges(c, hNet);
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_RemoveClient(unsigned char hClient)
{
    int result = ERR_OK;
    Client *c;
    pthread_mutex_lock(&lock);
    c = client(hClient);
    if (c == NULL)
        result = ERR_ILLCLIENT;
    else
        c->used = 0;
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_RegisterMsg(unsigned char hClient, unsigned char hNet, const TCANMsg *Msg1, const TCANMsg *Msg2)
{
    int i, result = ERR_OK;
    Client *c;
    Range r;
    pthread_mutex_lock(&lock);
    result = clientOnNet(hClient, hNet, &c);
    if (result == ERR_OK && (!validId(Msg1) || !validId(Msg2) || Msg1->lIdentifier > Msg2->lIdentifier))
        result = ERR_ILLPARAMVAL;
    else if (result == ERR_OK) {
        r.net = hNet;
        r.extended = (Msg1->cMsgType & MSGTYPE_EXTENDED) != 0;
        r.from = Msg1->lIdentifier;
        r.to = Msg2->lIdentifier;
        for (i = 0; i < c->rangeCount; i++)
            if (c->ranges[i].net == r.net && c->ranges[i].extended == r.extended && c->ranges[i].from == r.from && c->ranges[i].to == r.to)
                break;
        if (i == c->rangeCount) {
            if (c->rangeCount == MAX_RANGES)
                result = ERR_RESOURCE;
            else
                c->ranges[c->rangeCount++] = r;
        }
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_RemoveAllMsgs(unsigned char hClient, unsigned char hNet)
{
    int result = ERR_OK;
    Client *c;
    pthread_mutex_lock(&lock);
    result = clientOnNet(hClient, hNet, &c);
    if (result == ERR_OK)
        dropRanges(c, hNet);
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_ResetClient(unsigned char hClient)
{
    int result = ERR_OK;
    Client *c;
    pthread_mutex_lock(&lock);
    c = client(hClient);
    if (c == NULL)
        result = ERR_ILLCLIENT;
    else {
        drain(1);
        c->head = 0;
        c->count = 0;
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_ResetHardware(unsigned char hHw)
{
    int result = ERR_OK;
    pthread_mutex_lock(&lock);
    if (!hwValid(hHw))
        result = ERR_ILLHW;
    else {
        drain(0);
        D->hwStatus = 0;
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_Status(unsigned char hHw)
{
    int result;
    pthread_mutex_lock(&lock);
    if (!hwValid(hHw))
        result = ERR_ILLHW;
    else {
        drain(1);
        result = D->hwStatus;
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_Write(unsigned char hClient, unsigned char hNet, const TCANMsg *msgbuff, TCANTimestamp *SendTime)
{
    int result = ERR_OK, tries;
    unsigned char f[14];
    Client *c;
    Net *n;
    pthread_mutex_lock(&lock);
    result = clientOnNet(hClient, hNet, &c);
    n = net(hNet);
    if (result == ERR_OK && (!validId(msgbuff) || msgbuff->cDataLength > 8))
        result = ERR_ILLPARAMVAL;
    else if (result == ERR_OK) {
        drain(1);
        if (SendTime != NULL)
            stamp(SendTime);
        deliver(hNet, msgbuff, hClient);
        if (n->hw == ADAPTER_HW && !D->hwListenOnly) {
            result = openSocket();
            if (result == ERR_OK) {
                f[0] = (unsigned char)msgbuff->lIdentifier;
                f[1] = (unsigned char)(msgbuff->lIdentifier >> 8);
                f[2] = (unsigned char)(msgbuff->lIdentifier >> 16);
                f[3] = (unsigned char)(msgbuff->lIdentifier >> 24);
                f[4] = msgbuff->cMsgType;
                f[5] = msgbuff->cDataLength;
                memcpy(f + 6, msgbuff->cData, 8);
                /* a refusal reported here belongs to an earlier frame; the frame is sent once more */
                for (tries = 0; tries < 3 && send(D->sock, f, sizeof(f), 0) < 0; tries++) {
                    if (errno == ECONNREFUSED)
                        D->hwStatus |= ERR_BUSHEAVY;
                    else if (errno != EINTR)
                        break;
                }
            }
        }
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_Read(unsigned char hClient, TCANMsg *msgbuff, unsigned char *hRcvNet, TCANTimestamp *pRcvTime)
{
    int result = ERR_OK;
    Client *c;
    Received *r;
    pthread_mutex_lock(&lock);
    c = client(hClient);
    if (c == NULL)
        result = ERR_ILLCLIENT;
    else {
        drain(1);
        if (c->count == 0)
            result = ERR_QRCVEMPTY;
        else {
            r = &c->queue[c->head];
            c->head = (c->head + 1) % QUEUE_LEN;
            c->count--;
            *msgbuff = r->msg;
            if (hRcvNet != NULL)
                *hRcvNet = r->net;
            if (pRcvTime != NULL)
                *pRcvTime = r->time;
        }
    }
    pthread_mutex_unlock(&lock);
    return result;
}

int CAN_VersionInfo(char *lpszTextBuff)
{
    const char *host = getenv(D->env);
    if (lpszTextBuff == NULL)
        return ERR_ILLPARAMVAL;
    snprintf(lpszTextBuff, 128, "CAN-API2 stand-in 1.0, CAN frames over UDP to %.60s",
             host != NULL && *host != 0 ? host : "127.0.0.1:" DEFAULT_PORT);
    return ERR_OK;
}

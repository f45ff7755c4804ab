/* Stand-in for dhcpsapi.dll (the DHCP server management API), built as libdhcpsapi.so beside the
 * program: DhcpGetClientInfo looks the client's name up in stubdata/dhcp-leases.txt ("name mac ip"
 * a line) and hands back its hardware address, or 20013 when it doesn't know the client. Only the
 * search by name, the one the program makes, is served. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <libgen.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef struct { uint32_t DataLength; uint8_t *Data; } DHCP_BINARY_DATA;
typedef struct { int32_t SearchType; const uint16_t *ClientName; } DHCP_SEARCH_INFO;
typedef struct {
    uint32_t ClientIpAddress, SubnetMask;
    DHCP_BINARY_DATA ClientHardwareAddress;
    uint16_t *ClientName, *ClientComment;
    uint32_t LeaseLow, LeaseHigh, OwnerIp;
    uint16_t *OwnerNetBiosName, *OwnerHostName;
} DHCP_CLIENT_INFO;

#define SEARCH_BY_NAME 2
#define CLIENT_NOT_FOUND 20013

static void narrow(const uint16_t *w, char *out, size_t n) {
    size_t i = 0;
    for (; w && w[i] && i + 1 < n; i++) out[i] = (char)w[i];
    out[i] = 0;
}

static void leases_path(char *out, size_t n) {
    const char *dir = getenv("MANAGEPC_STUBDATA");
    if (dir && *dir) { snprintf(out, n, "%s/dhcp-leases.txt", dir); return; }
    Dl_info info;
    char self[4096] = ".";
    if (dladdr((void *)leases_path, &info) && info.dli_fname) snprintf(self, sizeof self, "%s", info.dli_fname);
    snprintf(out, n, "%s/stubdata/dhcp-leases.txt", dirname(self));
}

uint32_t DhcpGetClientInfo(const uint16_t *server, const DHCP_SEARCH_INFO *search, DHCP_CLIENT_INFO **client) {
    char name[256], path[4096], line[512], lname[256], mac[64], ip[64];
    *client = NULL;
    if (!server || !server[0] || search->SearchType != SEARCH_BY_NAME) return CLIENT_NOT_FOUND;
    narrow(search->ClientName, name, sizeof name);
    char *dot = strchr(name, '.');
    if (dot) *dot = 0;
    leases_path(path, sizeof path);
    FILE *f = fopen(path, "r");
    if (!f) return CLIENT_NOT_FOUND;
    while (fgets(line, sizeof line, f)) {
        if (line[0] == '#' || sscanf(line, "%255s %63s %63s", lname, mac, ip) != 3 || strcasecmp(lname, name) != 0) continue;
        DHCP_CLIENT_INFO *info = calloc(1, sizeof *info);
        info->ClientHardwareAddress.Data = calloc(6, 1);
        info->ClientHardwareAddress.DataLength = 6;
        unsigned b[6];
        if (sscanf(mac, "%x-%x-%x-%x-%x-%x", &b[0], &b[1], &b[2], &b[3], &b[4], &b[5]) == 6)
            for (int i = 0; i < 6; i++) info->ClientHardwareAddress.Data[i] = (uint8_t)b[i];
        fclose(f);
        *client = info;
        return 0;
    }
    fclose(f);
    return CLIENT_NOT_FOUND;
}

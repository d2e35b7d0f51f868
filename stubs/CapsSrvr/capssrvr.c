/* Stand-in for CAPSSRVR.DLL, the library through which FanucLib's MAPPSVS.MappsVs reaches the MAPPS V S
 * programming PC (its VPS program files), which cannot be had. It answers the calls MappsV makes from the PC's
 * own state, a folder: the environment variable MAPPSVS_DIR names it; its *.vps files are the PC's VPS files (the
 * NC program's text), their modification time their update date, and its file SELECTED holds the name of the
 * selected VPS file. Only a PC at 127.0.0.1 answers: another address gives RDSNERROR_FAILED_TO_CONNCET.
 *   Rdsn_UdiGetVpsFileList      the VPS files (name, size, update date "yyyy/mm/dd hh:mm:ss") and their count
 *   Rdsn_UdiGetSelectedVpsFile  the selected file's name
 *   Rdsn_UdiPunchVpsFile(2)     copies a VPS file to the path given ('\' taken as '/'); an absent file gives
 *                               RDSNERROR_FILE_NOT_FOUND
 * The heads all see the same files. Built with gcc by FanucLib.csproj into libCAPSSRVR.DLL.so, the name under
 * which Mono finds "CAPSSRVR.DLL". */
#include <dirent.h>
#include <errno.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/stat.h>
#include <time.h>

#define RDSNERROR_SUCCESS 0
#define RDSNERROR_FAILED_TO_CONNCET (-8000000)
#define RDSNERROR_FILE_NOT_FOUND (-8000001)
#define MAX_FILES 1000

#pragma pack(push, 4)
typedef struct {
    char IpAddress[16], UserId[64], Password[64], Domain[64];
    unsigned char ConnectType, Reserved[3];
    int PortNumber;
} LoginInfo;
typedef struct { int ApiCode, ApiRet, ApiDetail, MappsRet, ComRet; } ErrInfo;
typedef struct { short RegisteredProgramNumber, AvailableProgramNumber; int RegisteredArea, AvailableArea, ProgNameDispSpec; } NcPrgListInfo;
typedef struct { char FileName[261], FileSize[16], UpdateDate[24]; } VPSFileList;
#pragma pack(pop)

static int fail(ErrInfo *err, int ret, int code)
{
    err->ApiRet = ret;
    err->ComRet = code;
    return ret;
}

/* The PC's folder, or NULL when the address is not this machine's */
static const char *pc(const LoginInfo *login, ErrInfo *err)
{
    char ip[17];
    memcpy(ip, login->IpAddress, 16);
    ip[16] = 0;
    memset(err, 0, sizeof *err);
    if (strcmp(ip, "127.0.0.1") != 0 && strcasecmp(ip, "localhost") != 0) return NULL;
    const char *dir = getenv("MAPPSVS_DIR");
    return dir ? dir : "";
}

static int is_vps(const char *name)
{
    size_t n = strlen(name);
    return n > 4 && strcasecmp(name + n - 4, ".vps") == 0;
}

int Rdsn_UdiGetVpsFileList(LoginInfo *login, ErrInfo *err, short head, VPSFileList *list, NcPrgListInfo *info)
{
    const char *dir = pc(login, err);
    if (!dir) return fail(err, RDSNERROR_FAILED_TO_CONNCET, ECONNREFUSED);
    memset(info, 0, sizeof *info);
    DIR *d = opendir(dir);
    int count = 0;
    long area = 0;
    for (struct dirent *e; d && (e = readdir(d)) && count < MAX_FILES;) {
        char path[4096];
        struct stat st;
        snprintf(path, sizeof path, "%s/%s", dir, e->d_name);
        if (!is_vps(e->d_name) || stat(path, &st) != 0 || !S_ISREG(st.st_mode)) continue;
        VPSFileList *f = &list[count++];
        memset(f, 0, sizeof *f);
        snprintf(f->FileName, sizeof f->FileName, "%s", e->d_name);
        snprintf(f->FileSize, sizeof f->FileSize, "%ld", (long)st.st_size);
        strftime(f->UpdateDate, sizeof f->UpdateDate, "%Y/%m/%d %H:%M:%S", localtime(&st.st_mtime));
        area += st.st_size;
    }
    if (d) closedir(d);
    info->RegisteredProgramNumber = (short)count;
    info->AvailableProgramNumber = (short)(MAX_FILES - count);
    info->RegisteredArea = (int)area;
    return RDSNERROR_SUCCESS;
}

int Rdsn_UdiGetSelectedVpsFile(LoginInfo *login, ErrInfo *err, short head, char *name)
{
    const char *dir = pc(login, err);
    if (!dir) return fail(err, RDSNERROR_FAILED_TO_CONNCET, ECONNREFUSED);
    char path[4096];
    snprintf(path, sizeof path, "%s/SELECTED", dir);
    name[0] = 0;
    FILE *f = fopen(path, "r");
    if (f) {
        if (fgets(name, 256, f)) name[strcspn(name, "\r\n")] = 0;
        fclose(f);
    }
    return RDSNERROR_SUCCESS;
}

int Rdsn_UdiPunchVpsFile2(LoginInfo *login, ErrInfo *err, short head, short subHead, const char *src, const char *dest, short outputFileType)
{
    const char *dir = pc(login, err);
    if (!dir) return fail(err, RDSNERROR_FAILED_TO_CONNCET, ECONNREFUSED);
    char from[4096], to[4096];
    snprintf(from, sizeof from, "%s/%s", dir, src);
    snprintf(to, sizeof to, "%s", dest);
    for (char *p = to; *p; p++) if (*p == '\\') *p = '/';
    FILE *in = strchr(src, '/') || strchr(src, '\\') || !is_vps(src) ? NULL : fopen(from, "rb");
    if (!in) return fail(err, RDSNERROR_FILE_NOT_FOUND, ENOENT);
    FILE *out = fopen(to, "wb");
    if (!out) {
        fclose(in);
        return fail(err, RDSNERROR_FILE_NOT_FOUND, errno);
    }
    char buf[8192];
    for (size_t n; (n = fread(buf, 1, sizeof buf, in)) > 0;) fwrite(buf, 1, n, out);
    fclose(in);
    fclose(out);
    return RDSNERROR_SUCCESS;
}

int Rdsn_UdiPunchVpsFile(LoginInfo *login, ErrInfo *err, short head, const char *src, const char *dest, short outputFileType)
{
    return Rdsn_UdiPunchVpsFile2(login, err, head, 0, src, dest, outputFileType);
}

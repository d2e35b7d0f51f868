/* Stand-in for krotsdll, the robot maker's native job converter that Bridavel's job list calls
 * (frmAutoJobList: exeMacro and ConvertAllTextFile1), which cannot be had. A plain stand-in that
 * lets the code run: it does not encode the robot's binary job format.
 *
 * krotsdll(hParent, argc, argv, cnt) with argv "krotsdll /REMOTE" reads krots.ini from the current
 * folder, as frmAutoJobList's FilePut of StructKrotsConv writes it: FddName (100 bytes), ProcCmd
 * (2 bytes), DataCnt (Short), DataJob (500 Shorts), DataTxt (500 strings, each a Short length and
 * its bytes). Commands:
 *   RJ  each DataTxt names a weld macro (a job text whose first line carries the job and step name
 *       in brackets, "[J00012-S00003]"): macrojob.txt gets that name as its first line, then the
 *       macro's lines from its second on, less the macro's "$" variable lines.
 *   WJ  each DataTxt names a job text, DataJob its job number: the text is written as the job file
 *       of the robot's job folders under FddName, BDhhx\J-ll.RBT (hh the number's high byte in hex,
 *       x its low byte \ 128, ll the low byte), as frmAutoJobList.GetJobPath names it.
 * It returns the number of entries converted, or -1 when krots.ini or an entry could not be done.
 * Windows paths are taken with '\' as '/'. Built with gcc by Bridavel.vbproj into libkrotsdll.so. */
#include <stdio.h>
#include <string.h>

#define ENTRIES 500

static void trim(char *s)
{
    size_t n = strlen(s);
    while (n > 0 && (s[n - 1] == ' ' || s[n - 1] == '\0')) s[--n] = '\0';
    for (char *p = s; *p; p++) if (*p == '\\') *p = '/';
}

static int read_short(FILE *f)
{
    unsigned char b[2];
    if (fread(b, 1, 2, f) != 2) return -1;
    return (short)(b[0] | (b[1] << 8));
}

/* RJ: one macro into macrojob.txt. */
static int macro_job(const char *macro)
{
    char line[4096], name[64] = "";
    FILE *in = fopen(macro, "rb");
    if (!in) return -1;
    FILE *out = fopen("macrojob.txt", "wb");
    if (!out) { fclose(in); return -1; }
    for (int n = 0; fgets(line, sizeof line, in); n++) {
        if (n == 0) {
            char *open = strchr(line, '['), *close = open ? strchr(open, ']') : NULL;
            if (open && close && close - open - 1 < (long)sizeof name) {
                memcpy(name, open + 1, close - open - 1);
                name[close - open - 1] = '\0';
                trim(name);
            }
            fprintf(out, "%s\r\n", name);
        } else if (line[0] != '$') {
            fputs(line, out);
        }
    }
    fclose(in);
    fclose(out);
    return name[0] ? 0 : -1;
}

/* WJ: one job text into its job file under the folder fdd. */
static int job_file(const char *fdd, const char *text, int job)
{
    char path[1024], buf[4096];
    int lo = job & 0xFF;
    snprintf(path, sizeof path, "%s/BD%02X%X/J-%02X.RBT", fdd, (job >> 8) & 0xFF, lo / 128, lo);
    FILE *in = fopen(text, "rb");
    if (!in) return -1;
    FILE *out = fopen(path, "wb");
    if (!out) { fclose(in); return -1; }
    size_t n;
    while ((n = fread(buf, 1, sizeof buf, in)) > 0) fwrite(buf, 1, n, out);
    fclose(in);
    fclose(out);
    return 0;
}

int krotsdll(int hParent, int argc, char *argv, int *cnt)
{
    char fdd[101] = "", cmd[3] = "", text[ENTRIES][256];
    short jobs[ENTRIES];
    int count, done = 0;
    (void)hParent; (void)argc; (void)argv;
    FILE *ini = fopen("krots.ini", "rb");
    if (!ini) return -1;
    if (fread(fdd, 1, 100, ini) != 100 || fread(cmd, 1, 2, ini) != 2) { fclose(ini); return -1; }
    trim(fdd);
    count = read_short(ini);
    for (int i = 0; i < ENTRIES; i++) jobs[i] = (short)read_short(ini);
    for (int i = 0; i < count && i < ENTRIES; i++) {
        int len = read_short(ini);
        if (len < 0 || len > 255 || fread(text[i], 1, len, ini) != (size_t)len) { fclose(ini); return -1; }
        text[i][len] = '\0';
        trim(text[i]);
    }
    fclose(ini);
    for (int i = 0; i < count && i < ENTRIES; i++) {
        int r = strcmp(cmd, "RJ") == 0 ? macro_job(text[i])
              : strcmp(cmd, "WJ") == 0 ? job_file(fdd, text[i], jobs[i]) : -1;
        if (r < 0) return -1;
        done++;
    }
    if (cnt) *cnt = done;
    return done;
}

/*
 * Stand-in for SerialComm.dll, the serial link to the transceiver, with a plain stand-in for the
 * transceiver itself behind the port. Both follow shared/PROTOCOL.md. Built as libSerialComm.so,
 * which Mono loads for the DllImport and Declare statements of src/frmMain.vb and
 * src/frmMemoryManager.vb. The radio keeps its state in this process: VFOs, mode and filters,
 * every setting of the option lists by position, meters computed from that state, 100 memory
 * channels and the personality settings.
 */
#include <math.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define LOGFILENAME "BRIRINEX-Commander_Log.txt"
#define HEADERSIZE 32
#define CHANNELS 100
#define CHANNELSIZE 1024
#define ANSWERMAX 255 /* the caller's answer StringBuilder holds 256 characters */
#define MEMSTART 17891328
#define PSNSTART 17956864

static const char *modes[] = {"CW-R", "CW", "LSB", "USB", "SSB", "AM", "AM-SL", "AM-SU", "FM"};
static const char *cwfilters[] = {"50Hz", "75Hz", "100Hz", "150Hz", "200Hz", "300Hz", "500Hz",
                                  "700Hz", "1000Hz", "1200Hz"};
static const char *ssbfilters[] = {"300Hz", "500Hz", "700Hz", "1000Hz", "1200Hz", "1500Hz",
                                   "1800Hz", "2000Hz", "2200Hz", "2400Hz", "2700Hz", "3000Hz",
                                   "3500Hz"};
static const char *amfilters[] = {"3000Hz", "3500Hz", "4000Hz", "4500Hz", "5000Hz", "6000Hz",
                                  "7000Hz", "8000Hz", "9000Hz", "10000Hz"};
static const char *fmfilters[] = {"6000Hz", "7000Hz", "8000Hz", "9000Hz", "10000Hz"};
static const char *hambands[] = {"160m", "80m", "40m", "30m", "20m", "17m", "15m", "12m", "10m"};
static const char *brcstbands[] = {"75m", "60m", "49m", "41m", "31m", "25m", "19m", "16m", "13m",
                                   "11m"};
static const char *att[] = {"0dB", "5dB", "10dB", "15dB", "20dB", "25dB"};
static const char *pamp[] = {"0dB", "5dB", "10dB"};
static const char *keyer[] = {"STNDRD", "LAMBIC", "LAMB-R", "KEYBRD"};
static const char *speed[] = {"6WPM", "8WPM", "10WPM", "12WPM", "14WPM", "16WPM", "18WPM",
                              "20WPM", "24WPM", "27WPM", "30WPM", "35WPM", "40WPM"};
static const char *qsk[] = {"SMI-BK", "FUL-BK"};
static const char *onoff[] = {"OFF", "ON"};
static const char *demod[] = {"ENVEL", "SYNCH"};
static const char *tone[] = {"FLAT", "SPEECH", "MUSIC"};
static const char *deemp[] = {"OFF", "-3dB", "-6dB", "-9dB", "-12dB"};
static const char *agc[] = {"FAST", "MEDIUM", "SLOW"};
static const char *ant[] = {"as TX", "RX-ANT"};
static const char *rxouta[] = {"Rx1", "Rx2", "Rx3", "Rx4", "AUTOSEL"};
static const char *rxoutb[] = {"as ChA", "Rx1", "Rx2", "Rx3", "Rx4"};
static const char *lnout[] = {"25mV", "50mV", "100mV", "200mV"};
static const char *attack[] = {"1ms", "2ms", "5ms", "10ms", "20ms", "50ms", "100ms"};
static const char *hold[] = {"10ms", "20ms", "50ms", "100ms", "200ms", "500ms"};
static const char *decay[] = {"50ms", "100ms", "200ms", "500ms", "1s", "2s", "5s", "7s", "10s"};
static const char *psel2[] = {"BPFLT", "HP-1", "HP-2", "BYPS"};
static const char *cal[] = {"OFF", "PSEL2", "S-MTR", "HP1", "HP2", "SC ALL"};
static const char *test[] = {"OFF", "SC FLT", "SC ALL"};
static const char *penh[] = {"OFF", "3dB", "6dB", "9dB", "12dB"};
static const char *pwr[] = {"0.1W", "0.3W", "1W", "2W", "3W", "5W", "7W", "10W", "15W", "20W",
                            "25W", "30W", "35W", "40W", "45W", "50W"};
static const char *voxhold[] = {"50ms", "100ms", "200ms", "500ms", "1s"};
static const char *source[] = {"MIC-DYN", "MIC-ELE", "LINE_IN"};
static const char *mgain[] = {"-30dB", "-24dB", "-18dB", "-12dB", "-6dB", "0dB", "6dB", "12dB",
                              "18dB"};
static const char *txfillow[] = {"200Hz", "300Hz"};
static const char *txfilhi[] = {"2400Hz", "2700Hz", "3000Hz"};
static const char *ants[] = {"ANT1", "ANT2"};
static const char *txdel[] = {"10ms", "20ms", "50ms", "100ms", "200ms"};
static const char *smeter[] = {"SLOW", "FAST"};
static const char *pamon[] = {"TEMP", "BIAS"};
static const char *tonef1[] = {"500Hz", "700Hz", "900Hz"};
static const char *tonef2[] = {"1100Hz", "1500Hz", "1900Hz", "2200Hz"};
static const char *scan[] = {"STOP", "START"};
static const char *scanf1[] = {"Rx1", "Rx2", "Rx3"};
static const char *scanf2[] = {"Rx2", "Rx3", "Rx4"};
static const char *scanstep[] = {"1Hz", "3Hz", "10Hz", "30Hz", "100Hz", "300Hz", "1000Hz"};
static const char *extclk[] = {"1MHz", "5MHz", "10MHz"};
static const char *clksource[] = {"TCXO", "EXT-CLK"};
static const char *dialstep[] = {"500Hz", "1kHz", "2kHz", "5kHz", "10kHz", "20kHz", "50kHz",
                                 "100kHz"};
/* the lists that count in even steps are filled by fill_lists */
static const char *widebands[34], *bfo[10], *pbt[15], *eq[13], *sqlch[29], *trsld[39],
    *vfoset[8];

#define N(list) (int)(sizeof(list) / sizeof(list[0]))
#define SETTING(code, list, pos) {code, list, N(list), pos}

typedef struct {
    const char *code;
    const char **values;
    int count;
    int pos;
} setting;

static setting settings[] = {
    SETTING("MOD", modes, 3),       SETTING("BWD", widebands, 18), SETTING("BHM", hambands, 4),
    SETTING("BBC", brcstbands, 4),  SETTING("OAT", att, 0),        SETTING("OPA", pamp, 0),
    SETTING("OAA", agc, 2),         SETTING("OAS", agc, 1),        SETTING("OAC", agc, 0),
    SETTING("OAD", trsld, 20),      SETTING("OBF", bfo, 4),        SETTING("OKY", keyer, 1),
    SETTING("OSP", speed, 7),       SETTING("OQK", qsk, 0),        SETTING("ODC", onoff, 0),
    SETTING("ONC", onoff, 0),       SETTING("OAF", onoff, 0),      SETTING("VR3", onoff, 0),
    SETTING("OVO", onoff, 0),       SETTING("CPC", onoff, 0),      SETTING("CTO", onoff, 0),
    SETTING("CCA", onoff, 0),       SETTING("NB1", onoff, 0),      SETTING("NB2", onoff, 0),
    SETTING("VO1", onoff, 1),       SETTING("VO2", onoff, 0),      SETTING("VO3", onoff, 0),
    SETTING("VO4", onoff, 0),       SETTING("OPT", pbt, 4),        SETTING("OEL", eq, 6),
    SETTING("OEM", eq, 6),          SETTING("OEH", eq, 6),         SETTING("CEL", eq, 6),
    SETTING("CEM", eq, 6),          SETTING("CEH", eq, 6),         SETTING("ODM", demod, 0),
    SETTING("OTN", tone, 0),        SETTING("OSQ", sqlch, 0),      SETTING("ODE", deemp, 0),
    SETTING("CAN", ant, 0),         SETTING("VR1", rxouta, 0),     SETTING("VR2", rxoutb, 0),
    SETTING("VR4", lnout, 1),       SETTING("CFA", attack, 0),     SETTING("CMA", attack, 2),
    SETTING("CSA", attack, 4),      SETTING("CFH", hold, 0),       SETTING("CMH", hold, 2),
    SETTING("CSH", hold, 4),        SETTING("CFD", decay, 1),      SETTING("CMD", decay, 3),
    SETTING("CSD", decay, 5),       SETTING("VPF", psel2, 0),      SETTING("VPC", cal, 0),
    SETTING("VTP", test, 0),        SETTING("CTL", penh, 0),       SETTING("CTP", pwr, 9),
    SETTING("CTT", pwr, 3),         SETTING("OVH", voxhold, 1),    SETTING("CTS", source, 0),
    SETTING("CMG", mgain, 5),       SETTING("CFL", txfillow, 0),   SETTING("CTH", txfilhi, 1),
    SETTING("CTA", ants, 0),        SETTING("CTD", txdel, 1),      SETTING("VST", vfoset, 0),
    SETTING("CST", smeter, 0),      SETTING("CBS", pamon, 0),      SETTING("CT1", tonef1, 1),
    SETTING("CT2", tonef2, 2),      SETTING("CSC", scan, 0),       SETTING("CSB", scanf1, 0),
    SETTING("CSE", scanf2, 0),      SETTING("CSP", scanstep, 3),   SETTING("CCE", extclk, 2),
    SETTING("CCS", clksource, 0),   SETTING("RDW", dialstep, 4),
};
#define NSETTINGS N(settings)

/* the filter lists of the CW, SSB, AM and FM mode groups, stepped by FLC, FLS, FLA and FLF */
static setting filters[] = {
    SETTING("FLC", cwfilters, 6), SETTING("FLS", ssbfilters, 10),
    SETTING("FLA", amfilters, 5), SETTING("FLF", fmfilters, 4),
};
static const double hamedges[] = {1.81, 3.5, 7, 10.1, 14, 18.068, 21, 24.89, 28};
static const double brcstedges[] = {3.9, 4.75, 5.9, 7.2, 9.4, 11.6, 15.1, 17.48, 21.45, 25.6};
static const char *bandgroups[] = {"BWD", "BHM", "BBC"};

static int portopen, remote, transmitting, notch, clarifier, clarifieroffset, bypass;
static int bandgroup = 1, rxgain = 22, txgain = 22, selectedvfo, chosenchannel;
static long vfo[4] = {14200000, 7100000, 3600000, 500000}, vfobeforememory = -1;
static unsigned char channels[CHANNELS * CHANNELSIZE];
static char fwversion[5] = "133a";
static int initialized;

static void logline(int logging, const char *format, ...)
{
    FILE *log;
    va_list args;
    if (!logging || !(log = fopen(LOGFILENAME, "a")))
        return;
    va_start(args, format);
    vfprintf(log, format, args);
    va_end(args);
    fputc('\n', log);
    fclose(log);
}

static const char *text(const char *format, double value)
{
    char buffer[32];
    snprintf(buffer, sizeof buffer, format, value);
    return strdup(buffer);
}

static void fill_range(const char **list, int count, int from, int step, const char *format)
{
    for (int i = 0; i < count; i++)
        list[i] = text(format, from + i * step);
}

/* an empty channel as the memory manager's ClearChannel leaves it: "$$nn" and " CH nn " */
static void clear_channel(int ch)
{
    unsigned char *c = channels + ch * CHANNELSIZE;
    memset(c, 0, CHANNELSIZE);
    sprintf((char *)c, "$$%02d", ch);
    sprintf((char *)c + 24, " CH %02d ", ch);
}

static void initialize(void)
{
    if (initialized)
        return;
    initialized = 1;
    widebands[0] = "10kHz", widebands[1] = "50kHz", widebands[2] = "100kHz";
    widebands[3] = "500kHz";
    fill_range(widebands + 4, 30, 1, 1, "%.0fMHz");
    fill_range(bfo, N(bfo), 300, 100, "%.0fHz");
    fill_range(pbt, N(pbt), -200, 50, "%.0fHz");
    fill_range(eq, N(eq), -18, 3, "%.0fdB");
    fill_range(sqlch, N(sqlch), -116, 2, "%.0fdBm");
    fill_range(trsld, N(trsld), -116, 2, "%.0fdBm");
    fill_range(vfoset, N(vfoset), 1, 1, "CfgSet%.0f");
    for (int ch = 0; ch < CHANNELS; ch++)
        clear_channel(ch);
}

static setting *find(const char *code)
{
    for (int i = 0; i < NSETTINGS; i++)
        if (strncmp(settings[i].code, code, 3) == 0)
            return &settings[i];
    for (int i = 0; i < N(filters); i++)
        if (strncmp(filters[i].code, code, 3) == 0)
            return &filters[i];
    return NULL;
}

static const char *value(const char *code)
{
    setting *s = find(code);
    return s->values[s->pos];
}

static int position(const char *code) { return find(code)->pos; }

/* the filter list of the current mode's group: CW-R and CW, LSB to SSB, AM to AM-SU, FM */
static setting *mode_filters(void)
{
    static const int group[] = {0, 0, 1, 1, 1, 2, 2, 2, 3};
    return &filters[group[position("MOD")]];
}

static void set_vfo_a(long hz)
{
    if (hz >= 0 && hz <= 30000000)
        vfo[0] = hz;
}

/* choosing a band tunes VFO A to its lower edge */
static void tune_to_band(const char *code)
{
    int pos = position(code);
    if (code[1] == 'W')
        set_vfo_a(pos < 4 ? atol(widebands[pos]) * 1000 : atol(widebands[pos]) * 1000000);
    else if (code[1] == 'H')
        set_vfo_a(lround(hamedges[pos] * 1e6));
    else
        set_vfo_a(lround(brcstedges[pos] * 1e6));
}

static int in_bands(const double *edges, int count, double width, double mhz)
{
    for (int i = 0; i < count; i++)
        if (mhz >= edges[i] && mhz < edges[i] + width)
            return 1;
    return 0;
}

/* the received level in dBm: band noise along the dial, stations in the broadcast and amateur
   bands, less the attenuator and plus the preamplifier */
static double level(void)
{
    double mhz = vfo[0] / 1e6;
    double dbm = -112 + (vfo[0] / 1000 % 37) / 2.0;
    if (in_bands(brcstedges, N(brcstedges), 0.3, mhz))
        dbm += 45;
    else if (in_bands(hamedges, N(hamedges), 0.2, mhz))
        dbm += 25;
    return dbm - 5 * position("OAT") + 5 * position("OPA");
}

static double power(void) { return transmitting ? atof(value("CTP")) : 0; }

static void frequency_text(char *answer, int index)
{
    static const char *codes[] = {"FRA", "FRB", "FRC", "FRD"};
    if (vfo[index] < 1000000)
        sprintf(answer, "%s  = %9.3f  kHz", codes[index], vfo[index] / 1e3);
    else
        sprintf(answer, "%s  = %9.6f  MHz", codes[index], vfo[index] / 1e6);
}

static void setting_text(char *answer, setting *s)
{
    if (strcmp(s->code, "MOD") == 0 || s->code[0] == 'F')
        sprintf(answer, "%s %s", value("MOD"), mode_filters()->values[mode_filters()->pos]);
    else
        strcpy(answer, s->values[s->pos]);
}

static void meter_text(char *answer, const char *code)
{
    double dbm = level(), pep = power(), mhz = vfo[0] / 1e6;
    int s = 9 - (int)ceil((-73 - dbm) / 6);
    if (strcmp(code, "SBA") == 0)
        sprintf(answer, "%d", (int)fmin(100, fmax(0, (dbm + 121) * 100 / 98)));
    else if (strcmp(code, "PBA") == 0)
        sprintf(answer, "%d", (int)(pep * 2));
    else if (strcmp(code, "SDB") == 0)
        sprintf(answer, "%.0fdBm", dbm);
    else if (strcmp(code, "SDU") == 0 && dbm >= -63)
        sprintf(answer, "S9+%d", (int)(dbm + 73) / 10 * 10);
    else if (strcmp(code, "SDU") == 0)
        sprintf(answer, "S%d", s < 0 ? 0 : s > 9 ? 9 : s);
    else if (strcmp(code, "PWR") == 0)
        sprintf(answer, "%.1f", position("MOD") >= 2 && position("MOD") <= 7 ? pep / 2 : pep);
    else if (strcmp(code, "PBM") == 0)
        sprintf(answer, "%.1f", pep);
    else if (strcmp(code, "SWR") == 0)
        sprintf(answer, "%.1f", 1.1 + (mhz - floor(mhz)) * 0.8 + 0.2 * position("CTA"));
    else
        sprintf(answer, "%dC", 35 + (int)(pep / 5));
}

static int step(int *value, int op, int low, int high)
{
    if (op == '>' && *value < high)
        (*value)++;
    if (op == '<' && *value > low)
        (*value)--;
    return *value;
}

/* the radio: answers one command from its state */
static void answer_command(const char *cmd, char *answer)
{
    char code[4] = {0};
    int op = cmd[4];
    const char *arg = cmd + 5;
    setting *s;
    memcpy(code, cmd + 1, 3);
    answer[0] = 0;
    if (cmd[0] != '$')
        return;
    if (strcmp(code, "FR1") == 0 && op == ':') {
        set_vfo_a(atol(arg));
        frequency_text(answer, 0);
    } else if (strncmp(code, "FR", 2) == 0 && code[2] >= 'A' && code[2] <= 'D' && op == '?') {
        frequency_text(answer, code[2] - 'A');
    } else if (strcmp(code, "BND") == 0) {
        if (op == ':' && atoi(arg) >= 0 && atoi(arg) <= 2)
            bandgroup = atoi(arg);
        strcpy(answer, value(bandgroups[bandgroup]));
    } else if (strcmp(code, "VRM") == 0) {
        strcpy(answer, "1");
    } else if (strcmp(code, "VRU") == 0) {
        if (op == '>' || op == '<')
            remote = op == '>';
        strcpy(answer, remote ? "1" : "0");
    } else if (strcmp(code, "MTR") == 0 || strcmp(code, "MOX") == 0) {
        if (code[1] == 'O' && op == '&')
            transmitting = !transmitting;
        strcpy(answer, transmitting ? "1" : "0");
    } else if (strcmp(code, "NCH") == 0) {
        if (op == '&')
            notch = !notch;
        strcpy(answer, onoff[notch]);
    } else if (strcmp(code, "CLR") == 0) {
        if (op == '>' || op == '<')
            clarifier = op == '>';
        strcpy(answer, onoff[clarifier]);
    } else if (strcmp(code, "FCR") == 0) {
        if (op == '+' || op == '-')
            clarifieroffset = atoi(cmd + 4);
        sprintf(answer, "%+05d", clarifieroffset);
    } else if (strcmp(code, "BYP") == 0) {
        if (op == '>' || op == '<')
            bypass = op == '>';
        strcpy(answer, onoff[bypass]);
    } else if (strcmp(code, "PMU") == 0) {
        sprintf(answer, "%d", step(&rxgain, op, 0, 44));
    } else if (strcmp(code, "PMT") == 0) {
        sprintf(answer, "%d", step(&txgain, op, 0, 44));
    } else if (strstr("SBA PBA SDB SDU PWR PBM SWR TPR", code) && op == '?') {
        meter_text(answer, code);
    } else if (code[0] == 'M' && code[1] >= '0' && code[1] <= '9' && op == '?') {
        chosenchannel = atoi(code + 1);
        for (int i = 0; i < 40; i++) {
            unsigned char c = channels[chosenchannel * CHANNELSIZE + 24 + i];
            answer[i] = c ? c : ' ';
        }
        answer[40] = 0;
    } else if (strcmp(code, "MES") == 0) {
        unsigned char *c = channels + chosenchannel * CHANNELSIZE;
        if (vfobeforememory < 0)
            vfobeforememory = vfo[0];
        set_vfo_a(((long)c[4] << 24 | c[5] << 16 | c[6] << 8 | c[7]) / 10);
        frequency_text(answer, 0);
    } else if (strcmp(code, "MEQ") == 0) {
        if (vfobeforememory >= 0)
            vfo[0] = vfobeforememory;
        vfobeforememory = -1;
        frequency_text(answer, 0);
    } else if (strcmp(code, "CIH") == 0) {
        strcpy(answer, "V2.0");
    } else if (strcmp(code, "CIF") == 0) {
        sprintf(answer, "V%s", fwversion);
    } else if (strcmp(code, "CID") == 0) {
        strcpy(answer, "1");
    } else if (strcmp(code, "CIS") == 0) {
        strcpy(answer, "0815");
    } else if (strcmp(code, "CIO") == 0) {
        strcpy(answer, "No");
    } else if (strcmp(code, "CIG") == 0) {
        strcpy(answer, "V1.0");
    } else if ((s = find(code)) != NULL) {
        if (op == ':' && atoi(arg) >= 0 && atoi(arg) < s->count)
            s->pos = atoi(arg);
        if (op == '%' && code[0] == 'V' && code[1] == 'O')
            selectedvfo = code[2] - '1';
        step(&s->pos, op, 0, s->count - 1);
        if ((op == ':' || op == '>' || op == '<') && code[0] == 'B')
            tune_to_band(code);
        setting_text(answer, s);
    }
}

/* ---- the file format of modCommonObjects.CreateFileWithHeader ---- */

static void checksum(const unsigned char *data, long length, unsigned char *a, unsigned char *b)
{
    unsigned suma = 0, sumb = 0;
    for (long i = 0; i < length; i++) {
        suma = (suma + data[i]) % 256;
        sumb = (sumb + suma) % 256;
    }
    *a = suma, *b = sumb;
}

static void put32(unsigned char *p, long value)
{
    for (int i = 0; i < 4; i++)
        p[i] = value >> (24 - 8 * i) & 255;
}

static long get32(const unsigned char *p)
{
    return (long)p[0] << 24 | p[1] << 16 | p[2] << 8 | p[3];
}

static int write_file(const char *path, const char *type1, long start, const unsigned char *body,
                      long length)
{
    unsigned char header[HEADERSIZE];
    FILE *f = fopen(path, "wb");
    if (!f)
        return 0;
    memcpy(header, "$HDR?\r\n ", 8);
    memcpy(header + 8, type1, 4);
    memcpy(header + 12, "DATA", 4);
    memcpy(header + 16, fwversion, 4);
    put32(header + 20, start);
    put32(header + 24, length + HEADERSIZE);
    checksum(header, 28, &header[28], &header[29]);
    checksum(body, length, &header[30], &header[31]);
    fwrite(header, 1, HEADERSIZE, f);
    fwrite(body, 1, length, f);
    return fclose(f) == 0;
}

/* reads a file with its header into *data; the body length, or -1 when the file is missing, its
   size is not the header's end address or a checksum does not match */
static long read_file(const char *path, unsigned char **data)
{
    unsigned char a, b;
    long length;
    FILE *f = fopen(path, "rb");
    if (!f)
        return -1;
    fseek(f, 0, SEEK_END);
    length = ftell(f);
    rewind(f);
    *data = malloc(length + 1);
    length = (long)fread(*data, 1, length, f);
    fclose(f);
    if (length < HEADERSIZE || memcmp(*data, "$HDR?\r\n ", 8) != 0 || get32(*data + 24) != length)
        return -1;
    checksum(*data, 28, &a, &b);
    if (a != (*data)[28] || b != (*data)[29])
        return -1;
    checksum(*data + HEADERSIZE, length - HEADERSIZE, &a, &b);
    if (a != (*data)[30] || b != (*data)[31])
        return -1;
    return length - HEADERSIZE;
}

/* personality data: every setting's position, the filters, band group, AF gains and VFOs */
#define PSNSIZE (NSETTINGS + 4 + 3 + 16)

static void save_personality(unsigned char *p)
{
    for (int i = 0; i < NSETTINGS; i++)
        *p++ = settings[i].pos;
    for (int i = 0; i < 4; i++)
        *p++ = filters[i].pos;
    *p++ = bandgroup, *p++ = rxgain, *p++ = txgain;
    for (int i = 0; i < 4; i++, p += 4)
        put32(p, vfo[i]);
}

static void restore_personality(const unsigned char *p)
{
    for (int i = 0; i < NSETTINGS; i++)
        settings[i].pos = *p++ % settings[i].count;
    for (int i = 0; i < 4; i++)
        filters[i].pos = *p++ % filters[i].count;
    bandgroup = *p++ % 3, rxgain = *p++ % 45, txgain = *p++ % 45;
    for (int i = 0; i < 4; i++, p += 4)
        vfo[i] = get32(p);
}

/* ---- the exports ---- */

int OpenPort(int port, int rxtimeout, int waitperiod, int logging)
{
    initialize();
    portopen = port >= 1;
    logline(logging, "OpenPort COM%d %s", port, portopen ? "OK" : "failed");
    return portopen;
}

int ClosePort(int logging)
{
    logline(logging, "ClosePort");
    portopen = 0;
    return 1;
}

/* answers are read whole with each command, so no bytes are ever left waiting */
int ClearBuffer(int logging)
{
    logline(logging, "ClearBuffer 0");
    return 0;
}

int SendCommandAndReceiveAnswer(const char *command, int length, char *answer, int waitperiod,
                                int logging)
{
    char cmd[64] = {0}, text[ANSWERMAX + 1] = {0};
    strncpy(cmd, command, length < 63 ? length : 63);
    if (portopen)
        answer_command(cmd, text);
    strcpy(answer, text);
    logline(logging, "%s\t%s", cmd, text);
    return (int)strlen(text);
}

void GetDLLVersion(char *buffer) { strcpy(buffer, "1.0"); }

void GetTargetFWVersion(char *buffer) { strcpy(buffer, "133a"); }

int CreateMemoryFile(const char *path)
{
    return portopen && write_file(path, "MEM ", MEMSTART, channels, sizeof channels);
}

int CreatePersonalityFile(const char *path)
{
    unsigned char body[PSNSIZE];
    if (!portopen)
        return 0;
    save_personality(body);
    return write_file(path, "PSN ", PSNSTART, body, PSNSIZE);
}

/* "DND" loads memory data; "DNL" a personality file, or else a firmware file (not memory data) */
int LoadFile(const char *path, const char *cmd, int logging)
{
    unsigned char *data = NULL;
    long length = portopen ? read_file(path, &data) : -1;
    int ok = length >= 0;
    if (ok && strncmp(cmd, "DND", 3) == 0) {
        ok = length == sizeof channels && memcmp(data + 8, "MEM ", 4) == 0;
        if (ok)
            memcpy(channels, data + HEADERSIZE, sizeof channels);
    } else if (ok && memcmp(data + 8, "PSN ", 4) == 0) {
        ok = length == PSNSIZE;
        if (ok)
            restore_personality(data + HEADERSIZE);
    } else if (ok) {
        ok = memcmp(data + 8, "MEM ", 4) != 0;
        if (ok)
            memcpy(fwversion, data + 16, 4);
    }
    logline(logging, "LoadFile %s %.3s %s", path, cmd, ok ? "OK" : "failed");
    free(data);
    return ok;
}

void DeleteLogfile(void) { remove(LOGFILENAME); }

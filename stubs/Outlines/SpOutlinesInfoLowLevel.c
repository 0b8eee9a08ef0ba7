/* Stand-in for SpOutlinesInfoLowLevel.dll, the native library through which the add-in asks the IDE's
   editor for the hidden (collapsible) regions of an open document. No editor exists here: MakeSnapshot
   reads the named file and reports each #Region ... #End Region (VB) and #region ... #endregion (C#)
   block as a collapsed outline, with its banner text and spanned text, as the IDE shows regions when a
   file opens. Lines are 0-based; strings cross as UTF-16 (LPWStr). Mapped for Mono by a dllmap in
   VSNetcodePrint2003.dll.config. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct { int start, startOff, end, endOff, bannerLen, spanLen; uint16_t *banner, *span; } outline_t;

static int initialized;
static outline_t *outlines;
static int count;

int Initialize(void *appObj) { if (!appObj) return -1; initialized = 1; return 0; }

void ClearSnapshot(void) {
    for (int i = 0; i < count; i++) { free(outlines[i].banner); free(outlines[i].span); }
    free(outlines); outlines = NULL; count = 0;
}

void UnInitialize(void) { ClearSnapshot(); initialized = 0; }

/* Decodes UTF-8 (a byte that is not valid UTF-8 is taken as Latin-1) into UTF-16. */
static uint16_t *decode(const unsigned char *s, int n, int *len) {
    uint16_t *w = malloc((n + 1) * sizeof(uint16_t)); int k = 0;
    for (int i = 0; i < n; i++) {
        unsigned c = s[i];
        if (c >= 0xC0 && c < 0xE0 && i + 1 < n && (s[i + 1] & 0xC0) == 0x80) { c = ((c & 0x1F) << 6) | (s[i + 1] & 0x3F); i += 1; }
        else if (c >= 0xE0 && c < 0xF0 && i + 2 < n && (s[i + 1] & 0xC0) == 0x80 && (s[i + 2] & 0xC0) == 0x80) {
            c = ((c & 0x0F) << 12) | ((s[i + 1] & 0x3F) << 6) | (s[i + 2] & 0x3F); i += 2; }
        w[k++] = (uint16_t)c;
    }
    w[k] = 0; *len = k; return w;
}

/* Length of keyword kw (lower case) at p, ignoring case, when a blank, quote or the line's end follows. */
static int keyword(const uint16_t *p, const uint16_t *e, const char *kw) {
    int n = (int)strlen(kw);
    if (e - p < n) return 0;
    for (int i = 0; i < n; i++) if ((p[i] | 0x20) != kw[i]) return 0;
    return (p + n == e || p[n] == ' ' || p[n] == '\t' || p[n] == '"') ? n : 0;
}

static uint16_t *copy(const uint16_t *p, int n) {
    uint16_t *w = malloc((n + 1) * sizeof(uint16_t)); memcpy(w, p, n * sizeof(uint16_t)); w[n] = 0; return w;
}

int MakeSnapshot(const uint16_t *fileName) {
    if (!fileName) return -1;
    if (!fileName[0]) return -1010;
    if (!initialized) return -1100;
    int n = 0; while (fileName[n]) n++;
    char *path = malloc(n * 3 + 1); int k = 0;
    for (int i = 0; i < n; i++) {
        unsigned c = fileName[i];
        if (c < 0x80) path[k++] = (char)c;
        else if (c < 0x800) { path[k++] = (char)(0xC0 | c >> 6); path[k++] = (char)(0x80 | (c & 0x3F)); }
        else { path[k++] = (char)(0xE0 | c >> 12); path[k++] = (char)(0x80 | (c >> 6 & 0x3F)); path[k++] = (char)(0x80 | (c & 0x3F)); }
    }
    path[k] = 0;
    FILE *f = fopen(path, "rb"); free(path);
    if (!f) return -1150;
    fseek(f, 0, SEEK_END); long size = ftell(f); fseek(f, 0, SEEK_SET);
    unsigned char *raw = malloc(size + 1);
    size = (long)fread(raw, 1, size, f); fclose(f);
    int skip = (size >= 3 && raw[0] == 0xEF && raw[1] == 0xBB && raw[2] == 0xBF) ? 3 : 0;
    int len; uint16_t *text = decode(raw + skip, (int)size - skip, &len); free(raw);

    ClearSnapshot();
    /* Line starts, and the open regions as a stack of (line, offset). */
    int lines = 1; for (int i = 0; i < len; i++) if (text[i] == '\n') lines++;
    int *begin = malloc(lines * sizeof(int)), *stack = malloc(lines * 2 * sizeof(int)), depth = 0, line = 0;
    outlines = malloc(lines * sizeof(outline_t));
    for (int i = 0; i <= len; line++) {
        int s = i; while (i < len && text[i] != '\n') i++;
        int e = (i > s && text[i - 1] == '\r') ? i - 1 : i;
        begin[line] = s; i++;
        const uint16_t *p = text + s, *end = text + e;
        while (p < end && (*p == ' ' || *p == '\t')) p++;
        if (keyword(p, end, "#region")) {
            stack[depth * 2] = line; stack[depth * 2 + 1] = (int)(p - (text + s)); depth++;
            continue;
        }
        int isEnd = keyword(p, end, "#endregion");
        if (!isEnd && keyword(p, end, "#end")) {
            const uint16_t *q = p + 4; while (q < end && (*q == ' ' || *q == '\t')) q++;
            isEnd = q > p + 4 && keyword(q, end, "region");
        }
        if (!isEnd || depth == 0) continue;
        outline_t *o = &outlines[count++];
        depth--; o->start = stack[depth * 2]; o->startOff = stack[depth * 2 + 1];
        o->end = line; o->endOff = (int)(end - (text + s));
        /* Banner: the region's name (quotes dropped), else the directive itself. */
        const uint16_t *b = text + begin[o->start] + o->startOff, *nb = b + 7, *be = nb;
        while (be < text + len && *be != '\r' && *be != '\n') be++;
        while (nb < be && (*nb == ' ' || *nb == '\t')) nb++;
        while (be > nb && (be[-1] == ' ' || be[-1] == '\t')) be--;
        if (nb < be && *nb == '"') { nb++; const uint16_t *q = nb; while (q < be && *q != '"') q++; be = q; }
        if (nb == be) { nb = b; be = b + 7; }
        o->bannerLen = (int)(be - nb); o->banner = copy(nb, o->bannerLen);
        o->spanLen = (int)(end - b); o->span = copy(b, o->spanLen);
    }
    free(begin); free(stack); free(text);
    return 0;
}

int GetOutlinesCount(void) { return count; }

#define FIELD(name, expr) int name(int i) { return (i < 0 || i >= count) ? -1 : (expr); }
FIELD(GetStartLine, outlines[i].start)
FIELD(GetStartLineOffset, outlines[i].startOff)
FIELD(GetEndLine, outlines[i].end)
FIELD(GetEndLineOffset, outlines[i].endOff)
FIELD(IsClientControlled, 1)
FIELD(IsEditorControlled, 0)
FIELD(IsCollapsed, 1)
FIELD(IsExpanded, 0)
FIELD(GetBannerLength, outlines[i].bannerLen)
FIELD(GetSpannedTextLength, outlines[i].spanLen)

static int get(int i, uint16_t *buf, int banner) {
    if (!buf) return -1;
    if (i < 0 || i >= count) return -2;
    int n = banner ? outlines[i].bannerLen : outlines[i].spanLen;
    memcpy(buf, banner ? outlines[i].banner : outlines[i].span, n * sizeof(uint16_t)); buf[n] = 0;
    return 0;
}
int GetBanner(int i, uint16_t *banner) { return get(i, banner, 1); }
int GetSpannedText(int i, uint16_t *spannedText) { return get(i, spannedText, 0); }

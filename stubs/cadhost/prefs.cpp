// Stand-in for the CAD host program (not the host itself): its preferences, a name -> value
// store with defaults, read from CADHOST_PREFS and written back there by SavePreferences; the
// product and version (the drawing's "set title" and "set version" lines); a new blank drawing
// (CreateMANFile), closing the drawing (CloseFile) and ending the session (Exit).
#include "cadhost.h"

#include <cstdio>
#include <cstdlib>
#include <fstream>
#include <sstream>
#include <strings.h>

// Every preference the host has, with its default. Lists: pairs "a,b", colours "r,g,b,a",
// guides "x/y/z;x/y/z", guide style "pattern,width,colour,r,g,b,a", image size "size,aspect,w,h".
static const char *defaults =
    "Backup=0\nCheckOnOpen=1\nDynamicPointerPos=1\nFloatingPromptBar=0\nGreeking=5\n"
    "MeasureDialogues=1\nOpenAs=0\nShowTextFormulas=0\nShowZeroInches=1\nStarAttrib=0\n"
    "RightBtn=69\nShowSnapErrors=1\nSnapHiddenLine=0\nSnapsAsWords=0\nGuides=\n"
    "GuideStyle=3,1,0,128,128,128,255\nSnapCycle=0\nOptWindowStatus=7\n"
    "CVFFiles=\nTextDir=\nMenuCfg=\nTemplates=\nBlankManFile=\nDXFLineTypeFile=\n"
    "DXFTextStyleFile=\nStyleMapName=\nEntityMapName=\nANGLESFILE=\nPAPERSIZES=\nSCALESFILE=\nDTD=\n"
    "DefLayName=Layer\nDefObjName=Object\nLayAssistApplic=2\nLayAssistCfg=\nObjAssistApplic=2\n"
    "ObjAssistCfg=\nLayNamesUnique=2\n"
    "BmpDibEditor=\nEpixEditor=\nJpegEditor=\nRasterCache=16\nRasterOpt1=0\nRasterOpt2=0\nTiffEditor=\n"
    "BIFFormat=0\nBIFRetainItems=0\nDXFBinary=0\nDXFExplode=*\nDXFPlaces=6\nDXFVersion=3\n"
    "PLOHatchSpacing=1\nPLOPens=8\nPLOSize=420,297\nCreateAssemblies=0\nDimIntelligentText=0\n"
    "DXFHandles=0\nBackgroundColour=0\nSelectionColour=3\n"
    "DimAngleCstyle=\nDimAngleLstyle=\nDimArcLenCstyle=\nDimArcLenLstyle=\nDimChainCstyle=\n"
    "DimChainLstyle=\nDimDatumCstyle=\nDimDatumLstyle=\nDimDistCstyle=\nDimDistLstyle=\n"
    "DimRadiusCstyle=\nDimRadiusLstyle=\nDimRunCstyle=\nDimRunLstyle=\nDimFixedLeaders=0\n"
    "DimObjScale=0\nDimOvershoot=0\nDimUndershoot=0\nDimThousands=0\nProjectDefault=\n"
    "NudgeMoveBy=1,10\nNudgeMoveMode=2\nNudgeSwing=5,45\nNudgeMovePercent=10,50\nNudgeZoom=1.5,2\n"
    "ImagesDir=\nRenderConversion=0\nRenderImageSize=0,1,640,480\nRenderQuality=7\n"
    "RenderOrientation=0\nViewCOrient=0\n";

static std::pair<std::string, std::string> *findPref(const std::string &name) {
    for (auto &kv : M.prefs)
        if (strcasecmp(kv.first.c_str(), name.c_str()) == 0) return &kv;
    return nullptr;
}

void setPref(const std::string &name, const std::string &value) {
    if (auto *kv = findPref(name)) kv->second = value;
    else M.prefs.push_back({name, value});
}

static void readPrefs(std::istream &in) {
    std::string line;
    while (std::getline(in, line)) {
        if (!line.empty() && line.back() == '\r') line.pop_back();
        size_t eq = line.find('=');
        if (line.empty() || line[0] == '#' || eq == std::string::npos) continue;
        setPref(line.substr(0, eq), line.substr(eq + 1));
    }
}

void loadPrefs() {
    std::istringstream d(defaults);
    readPrefs(d);
    for (int i = 1; i <= 256; i++)  // colours: the eight corners of the RGB cube, in turn
        setPref("Colour" + std::to_string(i), std::to_string(i & 1 ? 255 : 0) + "," +
                std::to_string(i & 2 ? 255 : 0) + "," + std::to_string(i & 4 ? 255 : 0) + ",255");
    for (int i = 1; i <= 45; i++) setPref("ViewControl" + std::to_string(i), "3");
    if (const char *p = getenv("CADHOST_PREFS")) {
        std::ifstream f(p);
        readPrefs(f);
    }
}

static std::string pref(const std::string &name) {
    auto *kv = findPref(name);
    return kv ? kv->second : "";
}

static std::vector<double> nums(const std::string &name, char sep = ',') {
    std::vector<double> v;
    std::istringstream in(pref(name));
    std::string item;
    while (std::getline(in, item, sep)) v.push_back(atof(item.c_str()));
    v.resize(7);
    return v;
}

static std::string num(double d) {
    char b[32];
    snprintf(b, sizeof b, "%.10g", d);
    return b;
}

static int set(const std::string &name, const std::string &value) { setPref(name, value); return 1; }
static int noDocument() { return fail(205, "The function requires a document"); }

#define PREF_INT(Name) \
    API int CadGetPref##Name() { return atoi(pref(#Name).c_str()); } \
    API int CadPref##Name(int v) { return set(#Name, std::to_string(v)); }
#define PREF_STR(Name) \
    API int CadGetPref##Name##F(char *b, int max) { return putb(b, max, pref(#Name)); } \
    API int CadPref##Name(const char *s) { return set(#Name, s ? s : ""); }
#define PREF_DBL(Name) \
    API int CadGetPref##Name(double *d) { *d = nums(#Name)[0]; return 1; } \
    API int CadPref##Name(double d) { return set(#Name, num(d)); }
#define PREF_PAIR(Name, doc) \
    API int CadGetPref##Name(double *a, double *b) { \
        if (doc && M.windows.empty()) return noDocument(); \
        auto v = nums(#Name); *a = v[0]; *b = v[1]; return 1; } \
    API int CadPref##Name(double a, double b) { \
        if (doc && M.windows.empty()) return noDocument(); \
        return set(#Name, num(a) + "," + num(b)); }

PREF_INT(Backup) PREF_INT(CheckOnOpen) PREF_INT(DynamicPointerPos) PREF_INT(FloatingPromptBar)
PREF_INT(Greeking) PREF_INT(MeasureDialogues) PREF_INT(OpenAs) PREF_INT(ShowTextFormulas)
PREF_INT(ShowZeroInches) PREF_INT(StarAttrib) PREF_INT(RightBtn) PREF_INT(ShowSnapErrors)
PREF_INT(SnapHiddenLine) PREF_INT(SnapsAsWords) PREF_INT(SnapCycle)
PREF_STR(CVFFiles) PREF_STR(TextDir) PREF_STR(MenuCfg) PREF_STR(Templates) PREF_STR(BlankManFile)
PREF_STR(DXFLineTypeFile) PREF_STR(DXFTextStyleFile)
PREF_STR(DefLayName) PREF_STR(DefObjName) PREF_INT(LayAssistApplic) PREF_STR(LayAssistCfg)
PREF_INT(ObjAssistApplic) PREF_STR(ObjAssistCfg) PREF_INT(LayNamesUnique)
PREF_STR(BmpDibEditor) PREF_STR(EpixEditor) PREF_STR(JpegEditor) PREF_INT(RasterCache)
PREF_INT(RasterOpt1) PREF_INT(RasterOpt2) PREF_STR(TiffEditor)
PREF_INT(BIFFormat) PREF_INT(BIFRetainItems) PREF_INT(DXFBinary) PREF_STR(DXFExplode)
PREF_INT(DXFPlaces) PREF_INT(DXFVersion) PREF_DBL(PLOHatchSpacing) PREF_INT(PLOPens) PREF_PAIR(PLOSize, false)
PREF_STR(DimAngleCstyle) PREF_STR(DimAngleLstyle) PREF_STR(DimArcLenCstyle) PREF_STR(DimArcLenLstyle)
PREF_STR(DimChainCstyle) PREF_STR(DimChainLstyle) PREF_STR(DimDatumCstyle) PREF_STR(DimDatumLstyle)
PREF_STR(DimDistCstyle) PREF_STR(DimDistLstyle) PREF_STR(DimRadiusCstyle) PREF_STR(DimRadiusLstyle)
PREF_STR(DimRunCstyle) PREF_STR(DimRunLstyle) PREF_INT(DimFixedLeaders) PREF_INT(DimObjScale)
PREF_DBL(DimOvershoot) PREF_DBL(DimUndershoot) PREF_INT(DimThousands) PREF_STR(ProjectDefault)
PREF_PAIR(NudgeMoveBy, true) PREF_PAIR(NudgeSwing, true) PREF_PAIR(NudgeMovePercent, true)
PREF_PAIR(NudgeZoom, true) PREF_INT(NudgeMoveMode)
PREF_STR(ImagesDir) PREF_INT(RenderConversion) PREF_INT(ViewCOrient)

API int CadGetPrefBackgroundCol() { return atoi(pref("BackgroundColour").c_str()); }
API int CadPrefBackgroundCol(int c) { return set("BackgroundColour", std::to_string(c)); }
API int CadGetPrefSelectCol() { return atoi(pref("SelectionColour").c_str()); }
API int CadPrefSelectCol(int c) { return set("SelectionColour", std::to_string(c)); }
API int CadGetStyleMapNameF(char *b, int max) { return putb(b, max, pref("StyleMapName")); }
API int CadGetEntityMapNameF(char *b, int max) { return putb(b, max, pref("EntityMapName")); }
API int CadGetOptWindowStatus() { return atoi(pref("OptWindowStatus").c_str()); }
API int CadOptWindowStatus(int s) { return set("OptWindowStatus", std::to_string(s)); }
API int CadGetRenderQuality() { return atoi(pref("RenderQuality").c_str()); }
API int CadRenderQuality(int q) { return set("RenderQuality", std::to_string(q)); }
API int CadGetRenderOrientation() { return atoi(pref("RenderOrientation").c_str()); }
API int CadRenderOrientation(int o) { return set("RenderOrientation", std::to_string(o)); }

API int CadGetPrefColourEx(int i, int *r, int *g, int *b, int *a) {
    if (i < 1 || i > 256) return fail(1000, "Invalid colour index");
    auto v = nums("Colour" + std::to_string(i));
    *r = v[0]; *g = v[1]; *b = v[2]; *a = v[3];
    return 1;
}
API int CadGetPrefColour(int i, int *r, int *g, int *b) { int a; return CadGetPrefColourEx(i, r, g, b, &a); }
API int CadPrefColourEx(int i, int r, int g, int b, int a) {
    if (i < 1 || i > 256) return fail(1000, "Invalid colour index");
    return set("Colour" + std::to_string(i), std::to_string(r) + "," + std::to_string(g) + "," +
               std::to_string(b) + "," + std::to_string(a));
}
API int CadPrefColour(int i, int r, int g, int b) {
    if (i < 1 || i > 256) return fail(1000, "Invalid colour index");
    return CadPrefColourEx(i, r, g, b, (int)nums("Colour" + std::to_string(i))[3]);
}

API int CadGetPrefGuides(int max, Vec *v) {
    std::istringstream in(pref("Guides"));
    std::string g;
    int n = 0;
    while (std::getline(in, g, ';')) {
        if (n < max) {
            std::istringstream p(g);
            std::string c[3];
            for (auto &s : c) std::getline(p, s, '/');
            v[n] = {atof(c[0].c_str()), atof(c[1].c_str()), atof(c[2].c_str())};
        }
        n++;
    }
    return n;
}
API int CadPrefGuides(int n, const Vec *v) {
    std::string s;
    for (int i = 0; i < n; i++) s += (i ? ";" : "") + num(v[i].x) + "/" + num(v[i].y) + "/" + num(v[i].z);
    return set("Guides", s);
}

API int CadGetPrefGuideStyle(int *pattern, int *w, int *c, int *r, int *g, int *b, int *a) {
    auto v = nums("GuideStyle");
    int *out[] = {pattern, w, c, r, g, b, a};
    for (int i = 0; i < 7; i++) *out[i] = (int)v[i];
    return 1;
}
API int CadPrefGuideStyle(int pattern, int w, int c, int r, int g, int b, int a) {
    std::string s;
    for (int x : {pattern, w, c, r, g, b, a}) s += (s.empty() ? "" : ",") + std::to_string(x);
    return set("GuideStyle", s);
}

API int CadGetPrefRenderImageSize(int *size, int *aspect, int *w, int *h) {
    auto v = nums("RenderImageSize");
    *size = v[0]; *aspect = v[1]; *w = v[2]; *h = v[3];
    return 1;
}
API int CadPrefRenderImageSize(int size, int aspect, int w, int h) {
    return set("RenderImageSize", std::to_string(size) + "," + std::to_string(aspect != 0) + "," +
               std::to_string(w) + "," + std::to_string(h));
}

// View control buttons 1 to 45.
API int CadGetPrefViewControl(int id) {
    if (id < 1 || id > 45) return fail(1000, "Invalid view control", -1);
    return atoi(pref("ViewControl" + std::to_string(id)).c_str());
}
API int CadPrefViewControl(int id, int vis) {
    if (id < 1 || id > 45) return fail(1000, "Invalid view control");
    return set("ViewControl" + std::to_string(id), std::to_string(vis));
}

// Templates are the entries "Template:<name>", in the order they were added.
static int nextTemplate(size_t from, char *name, int nmax, char *file, int fmax) {
    for (size_t i = from; i < M.prefs.size(); i++)
        if (strncasecmp(M.prefs[i].first.c_str(), "Template:", 9) == 0) {
            M.templateScan = i + 1;
            putb(file, fmax, M.prefs[i].second);
            return putb(name, nmax, M.prefs[i].first.substr(9));
        }
    M.templateScan = M.prefs.size();
    return 0;
}
API int CadGetPrefFirstTemplateF(char *n, int nmax, char *f, int fmax) { return nextTemplate(0, n, nmax, f, fmax); }
API int CadGetPrefNextTemplateF(char *n, int nmax, char *f, int fmax) { return nextTemplate(M.templateScan, n, nmax, f, fmax); }
API int CadPrefAddTemplate(const char *name, const char *file) {
    if (!name || !*name || findPref(std::string("Template:") + name)) return fail(1001, "Cannot add template");
    return set(std::string("Template:") + name, file ? file : "");
}
API int CadPrefRemoveTemplate(const char *name) {
    auto *kv = findPref(std::string("Template:") + (name ? name : ""));
    if (!kv) return fail(1002, "Cannot find template");
    M.prefs.erase(M.prefs.begin() + (kv - M.prefs.data()));
    return 1;
}

// Named preferences: GetPref("NAME") and Pref("NAME=value"), the value optionally in quotes.
API int CadGetPrefF(const char *name, char *b, int max) {
    if (!name || !findPref(name)) return fail(1000, std::string("Unknown preference ") + (name ? name : ""));
    return putb(b, max, pref(name));
}
API int CadPrefF(const char *expr, char *setback, int max) {
    std::string e = expr ? expr : "";
    size_t eq = e.find('=');
    if (eq == std::string::npos || !findPref(e.substr(0, eq))) return fail(1000, "Invalid preference " + e);
    std::string v = e.substr(eq + 1);
    if (v.size() >= 2 && v.front() == '"' && v.back() == '"') v = v.substr(1, v.size() - 2);
    setPref(e.substr(0, eq), v);
    return putb(setback, max, e.substr(0, eq) + "=" + v);
}

API int CadSavePreferences() {
    const char *p = getenv("CADHOST_PREFS");
    if (!p) return 1;
    FILE *f = fopen(p, "w");
    if (!f) return fail(1007, std::string("Cannot write ") + p);
    for (auto &kv : M.prefs) fprintf(f, "%s=%s\n", kv.first.c_str(), kv.second.c_str());
    fclose(f);
    return 1;
}

// The set window's angle units and decimal places.
API int CadGetSetAngleF(char *units, int max) {
    putb(units, max, setting("angleunits", "DEGREES"));
    return atoi(setting("angleplaces", "2").c_str());
}
API int CadSetAngle(const char *units, int places) {
    setSetting("angleunits", units ? units : "");
    setSetting("angleplaces", std::to_string(places));
    return 1;
}

// The product and version: "set title <product> <version> ..." and "set version <major>.<minor>".
// The version as `set version` says; Sys: CadNoDocument 0 (`set system none`, or no window),
// CadSingle 1 (the single file, the default), CadMulti 2 (`set system project`).
API int CadGetSystemType(int *major, int *minor) {
    std::string v = setting("version", "10.0");
    *major = atoi(v.c_str());
    *minor = v.find('.') == std::string::npos ? 0 : atoi(v.c_str() + v.find('.') + 1);
    std::string s = setting("system", M.windows.empty() ? "none" : "single");
    return s == "none" ? 0 : s == "project" ? 2 : 1;
}

// A new, unsaved single file with one window.
API int CadCreateMANFile() {
    M.windows.assign(1, Window());
    M.windows[0].name = "Window1";
    M.layers.clear();
    M.curWnd = M.curPhase = 0;
    M.curLay = M.curObj = M.curPri = M.setLay = -1;
    setSetting("system", "single");
    setSetting("data", "");
    return 1;
}

// drgSave is a Save: RequestSave (2) writes the drawing to CADHOST_SAVE first.
API int CadCloseFile(int drgSave) {
    if (M.windows.empty()) return noDocument();
    const char *s = getenv("CADHOST_SAVE");
    if (drgSave == 2 && s) saveDrawing(s);
    M.windows.clear();
    M.layers.clear();
    M.curLay = M.curObj = M.curPri = -1;
    return -1;  // DialogResult OK
}

API int CadExit(int drgSave, int prefSave) {
    const char *s = getenv("CADHOST_SAVE");
    if (drgSave == 2 && s) saveDrawing(s);
    if (prefSave == 2) CadSavePreferences();
    setSetting("sessions", "0");
    return 1;
}

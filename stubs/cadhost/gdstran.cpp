// Stand-in for the CAD host program (not the host itself): what GDS Transfer (010) asks of it.
// The session's system (single file, project or no document) and its data; windows (create,
// name, arrange, units, axes scale, view, save, close, photos, window files); layers (create,
// link into phases, own, disown, delete, scan, paths, assemblies, drawing files read and
// written in the drawing format); the current phase's settings; objects, hooks and attributes;
// mnemonic definitions, XML attribute styles and the style table. On the project system the
// host keeps the project database (set data, a .CPD that libmgdsfiler10 reads) and its layer
// (<link>.LYR) and window (.WND) files in step. See README for the formats.
#include "cadhost.h"

#include <algorithm>
#include <cstdlib>
#include <cstring>
#include <filesystem>
#include <fstream>
#include <strings.h>

namespace {

enum { RequestSave = 2, DoNotDisown = 3 };  // Save

std::string slashes(std::string p) {
    std::replace(p.begin(), p.end(), '\\', '/');
    return p;
}

std::string extension(const std::string &path) {
    size_t dot = path.rfind('.');
    std::string e = dot == std::string::npos ? "" : path.substr(dot + 1);
    for (char &c : e) c = (char)tolower(c);
    return e;
}

// A file the host writes, its folder made when missing.
FILE *create(const std::string &path) {
    std::filesystem::path p(slashes(path));
    if (p.has_parent_path()) std::filesystem::create_directories(p.parent_path());
    return fopen(p.c_str(), "w");
}

}  // namespace

bool project() { return setting("system") == "project"; }

namespace {

// The drawing's data: the project database on the project system; a relative path is taken
// from the drawing file's folder.
std::string data() {
    std::string d = slashes(setting("data")), drawing = slashes(getenv("CADHOST_DRAWING") ? getenv("CADHOST_DRAWING") : "");
    if (d.empty() || d[0] == '/' || drawing.rfind('/') == std::string::npos) return d;
    return drawing.substr(0, drawing.rfind('/') + 1) + d;
}

std::vector<std::string> databaseLines() {
    std::ifstream f(data());
    std::vector<std::string> v;
    for (std::string line; std::getline(f, line);) v.push_back(line.empty() || line.back() != '\r' ? line : line.substr(0, line.size() - 1));
    return v;
}

// The project database's layer links, or a `key` line's value in the block of layer `link` or
// of the layer alias `alias`.
std::vector<int> databaseLinks() {
    std::vector<int> links;
    for (auto &line : databaseLines()) {
        std::istringstream in(line);
        std::string key;
        int link = 0;
        if (in >> key && key == "layer" && in >> link) links.push_back(link);
    }
    return links;
}

std::string databaseValue(int link, const std::string &alias, const std::string &key) {
    bool inBlock = false;
    for (auto &line : databaseLines()) {
        std::istringstream in(line);
        std::string k, kind;
        int l = 0;
        in >> k;
        if (k == "layer") inBlock = alias.empty() && in >> l && l == link;
        else if (k == "alias") inBlock = !alias.empty() && in >> kind && kind == "layer" && strcasecmp(rest(in).c_str(), alias.c_str()) == 0;
        else if (inBlock && k == key) return rest(in);
    }
    return "";
}

// The file of a project layer: <link>.LYR in its folder (relative to the database's folder).
std::string layerFile(std::string folder, int link) {
    folder = slashes(folder);
    while (folder.compare(0, 2, "./") == 0) folder.erase(0, 2);
    std::string db = data(), dir = db.rfind('/') == std::string::npos ? "." : db.substr(0, db.rfind('/'));
    if (!folder.empty() && folder != ".") dir = folder[0] == '/' ? folder : dir + "/" + folder;
    return dir + "/" + std::to_string(link) + ".LYR";
}

// The layers of a project layer's file: the layer and its assemblies' layers.
std::vector<Layer> layerFileLayers(int link) {
    std::vector<Layer> read;
    loadDrawing(layerFile(databaseValue(link, "", "folder"), link), read);
    return read;
}

// A layer of the drawing; on the project system one not yet read comes from its file.
Layer *projectLayer(int link) {
    Layer *l = layerByLink(link);
    if (l || !project()) return l;
    std::vector<Layer> read = layerFileLayers(link);
    M.layers.insert(M.layers.end(), read.begin(), read.end());
    return layerByLink(link);
}

// A layer followed by its assemblies' layers, as layer and drawing files hold them.
void writeLayerWithAssemblies(FILE *f, const Layer &l) {
    writeLayer(f, l);
    for (auto &child : M.layers)
        if (child.parentLay == l.link) writeLayer(f, child);
}

}  // namespace

// Writes a project layer (with its assemblies' layers) to its file; a layer new to the project
// database gets its entry there, with the L* attributes of its objects and its assemblies'
// members as mnemonics (the first value of each).
int saveProjectLayer(const Layer &l) {
    std::vector<int> links = databaseLinks();
    std::string folder = databaseValue(l.link, "", "folder");
    if (std::find(links.begin(), links.end(), l.link) == links.end()) {
        folder = l.folder;
        FILE *f = fopen(data().c_str(), "a");
        if (!f) return fail(1007, "Can't write the project database " + data());
        fprintf(f, "layer %d %s\n  folder %s\n", l.link, l.name.c_str(), folder.c_str());
        std::map<std::string, std::string> mnems;
        for (auto &x : M.layers)
            if (x.link == l.link || x.parentLay == l.link)
                for (auto &o : x.objs)
                    for (auto &a : o.attrs)
                        if (a.first.compare(0, 2, "L*") == 0) mnems.emplace(a.first, a.second);
        for (auto &m : mnems) fprintf(f, "  mnem %s %s\n", m.first.c_str(), m.second.c_str());
        fclose(f);
    }
    FILE *f = create(layerFile(folder, l.link));
    if (!f) return fail(1007, "Can't write layer " + std::to_string(l.link));
    writeLayerWithAssemblies(f, l);
    fclose(f);
    return 1;
}

namespace {

// Past every layer of the drawing and, on the project system, of the project's layer files.
int nextLayerLink() {
    int link = 0;
    for (auto &l : M.layers) link = std::max(link, l.link);
    if (project())
        for (int l : databaseLinks()) {
            for (auto &x : layerFileLayers(l)) link = std::max(link, x.link);
            link = std::max(link, l);
        }
    return link + 1;
}

int addPhase(Window *w, int llink, int pen) {
    Phase p;
    for (auto &q : w->phases) p.num = std::max(p.num, q.num);
    p.num++;
    p.layer = llink;
    p.pen = pen;
    w->phases.push_back(p);
    M.curPhase = p.num;
    return 1;
}

// After the set window closes, the last window still open is the set window.
void closeSetWindow(bool keep) {
    if (keep) M.windows[M.curWnd].open = false;
    else M.windows.erase(M.windows.begin() + M.curWnd);
    M.curWnd = -1;
    for (int i = 0; i < (int)M.windows.size(); i++)
        if (M.windows[i].open) M.curWnd = i;
    M.curPhase = 0;
}

int noWindow() { return fail(1162, "No set window"); }
int noPhase(int ret = 0) { return fail(1029, "No current phase", ret); }
int noLayer() { return fail(1028, "Invalid layer link"); }
int noObject() { return fail(1024, "No current object"); }

std::string layerPath(const Layer &l) {
    Layer *parent = layerByLink(l.parentLay);
    return parent ? layerPath(*parent) + "\\" + l.name : l.name;
}

bool writeLayers(const std::string &path, const Window &w) {
    FILE *f = create(path);
    if (!f) return false;
    std::vector<int> seen;
    for (auto &p : w.phases)
        if (Layer *l = layerByLink(p.layer))
            if (std::find(seen.begin(), seen.end(), l->link) == seen.end()) {
                seen.push_back(l->link);
                writeLayerWithAssemblies(f, *l);
            }
    fclose(f);
    return true;
}

bool writeWindowFile(const std::string &path, const Window &w) {
    FILE *f = create(path);
    if (!f) return false;
    writeWindow(f, w, true);
    fclose(f);
    return true;
}

int scanNext(char *buf, int max, int *llink) {
    *llink = 0;
    if (M.layScan.empty()) return 0;
    *llink = M.layScan.front();
    M.layScan.erase(M.layScan.begin());
    return putb(buf, max, layerByLink(*llink)->name);
}

}  // namespace

// The session: always running here, so starting it gives its id.
API int CadStartMicroGDS(int fileType, int timeout) { (void)fileType; (void)timeout; return 1; }

API int CadCurLayLink(int llink);  // edit.cpp

API int CadGetSetDataF(char *buf, int max) { return putb(buf, max, data()); }

API int CadLoadStyleTable(const char *file) {
    if (!file || !std::ifstream(slashes(file))) return fail(1006, std::string("Can't read style table ") + (file ? file : ""));
    setPref("StyleMapName", file);
    return 1;
}
API int CadUnloadStyleTable() { setPref("StyleMapName", ""); return 1; }

API int CadScreenUpdateMode(int mode) { return mode == 1 || mode == 2 ? 1 : fail(1000, "Invalid screen update mode"); }

// Mnemonic definitions, kept as settings "mnemdef.<name>": type|maxNumList|min|max|prompt|words.
API int CadMnemDefLV(const char *mnem, int type, int maxNumList, int min, int max, const char *prompt, const char *words) {
    setSetting(std::string("mnemdef.") + mnem, std::to_string(type) + "|" + std::to_string(maxNumList) + "|" + std::to_string(min) + "|" +
               std::to_string(max) + "|" + (prompt ? prompt : "") + "|" + (words ? words : ""));
    return 1;
}
API int CadGetMnemDefLVF(const char *mnem, int *type, int *maxNumList, int *min, int *max, char *prompt, int promptMax, char *words, int wordsMax) {
    std::string def = setting(std::string("mnemdef.") + mnem);
    if (def.empty()) return fail(1004, std::string("Can't find mnemonic ") + mnem);
    std::vector<std::string> part(1);
    for (char c : def)
        if (c == '|' && part.size() < 6) part.emplace_back();
        else part.back() += c;
    part.resize(6);
    *type = atoi(part[0].c_str());
    *maxNumList = atoi(part[1].c_str());
    *min = atoi(part[2].c_str());
    *max = atoi(part[3].c_str());
    return putb(prompt, promptMax, part[4]) && putb(words, wordsMax, part[5]);
}

// Attributes of the current object; reading one it lacks fails.
API int CadAttVal(const char *mnem, const char *value) {
    Obj *o = curObject();
    if (!o) return noObject();
    for (auto &a : o->attrs)
        if (a.first == mnem) { a.second = value ? value : ""; return 1; }
    o->attrs.push_back({mnem, value ? value : ""});
    return 1;
}
API int CadGetAttValF(const char *mnem, char *buf, int max) {
    Obj *o = curObject();
    if (!o) return noObject();
    for (auto &a : o->attrs)
        if (a.first == mnem) return putb(buf, max, a.second);
    return fail(1004, std::string("The object has no attribute ") + mnem);
}

API int CadGetXMLDoctypeF(char *buf, int max, const char *element) { return putb(buf, max, std::string("<!DOCTYPE ") + (element ? element : "") + ">"); }

// Stores an attribute style under the definition's Name='...'.
API int CadSetXMLAttrstyle(const char *defn) {
    std::string d = defn ? defn : "";
    size_t at = d.find("Name=");
    if (at == std::string::npos || at + 6 > d.size()) return fail(1098, "Attribute style without a name");
    size_t end = d.find(d[at + 5], at + 6);
    M.attrstyles[d.substr(at + 6, end - at - 6)] = d;
    return 1;
}

// Windows. A new window is the set window, named Window<n>.
API int CadCreateWnd() {
    Window w;
    for (int n = 1; w.name.empty(); n++) {
        std::string name = "Window" + std::to_string(n);
        if (std::none_of(M.windows.begin(), M.windows.end(), [&](const Window &x) { return x.name == name; })) w.name = name;
    }
    M.windows.push_back(w);
    M.curWnd = (int)M.windows.size() - 1;
    M.curPhase = 0;
    return 1;
}

API int CadGetSetWndNameWF(uint16_t *buf, int max) {
    Window *w = setWindow();
    return w ? putw(buf, max, w->name) : noWindow();
}

API int CadWindowArrange(int arrangement) { (void)arrangement; return setWindow() ? 1 : noWindow(); }

API int CadSetUnits(const char *units, int places) {
    Window *w = setWindow();
    if (!w) return noWindow();
    w->units = units ? units : "";
    w->places = places;
    return 1;
}

API int CadGetSetAxesScale(double *scale) {
    Window *w = setWindow();
    if (!w) return noWindow();
    *scale = w->axesScale;
    return 1;
}
API int CadSetAxesScale(double scale) {
    Window *w = setWindow();
    if (!w) return noWindow();
    w->axesScale = scale;
    return 1;
}

API int CadZoomArea(double left, double top, double right, double bottom, int padding) {
    (void)padding;
    Window *w = setWindow();
    if (!w) return noWindow();
    double v[4] = {std::min(left, right), std::min(top, bottom), std::max(left, right), std::max(top, bottom)};
    std::copy(v, v + 4, w->view);
    return 1;
}
API int CadGetZoomArea(double *left, double *top, double *right, double *bottom) {
    Window *w = setWindow();
    if (!w) return noWindow();
    *left = w->view[0];
    *bottom = w->view[1];
    *right = w->view[2];
    *top = w->view[3];
    return 1;
}

// The view that takes in every point of the set window's layers and every photo.
API int CadDrawExtent() {
    Window *w = setWindow();
    if (!w) return noWindow();
    double v[4] = {1e300, 1e300, -1e300, -1e300};
    auto take = [&](double x, double y) { v[0] = std::min(v[0], x); v[1] = std::min(v[1], y); v[2] = std::max(v[2], x); v[3] = std::max(v[3], y); };
    for (auto &ph : w->phases)
        if (Layer *l = layerByLink(ph.layer))
            for (auto &o : l->objs)
                for (auto &p : o.prims)
                    for (auto &pt : p.pts) take(pt.p.x, pt.p.y);
    for (auto &p : w->photos) { take(p.dest[0], p.dest[1]); take(p.dest[2], p.dest[3]); }
    if (v[0] <= v[2]) std::copy(v, v + 4, w->view);
    return 1;
}

// The stand-in keeps one view a window, which the window's files hold.
API int CadSaveView() { return setWindow() ? 1 : noWindow(); }

API int CadNameSetWndW(const uint16_t *name) {
    Window *w = setWindow();
    if (!w) return noWindow();
    std::string n = fromw(name);
    for (auto &x : M.windows)
        if (&x != w && x.name == n) return fail(306, "Duplicate window name " + n);
    w->name = n;
    return 1;
}

// SaveAs writes the set window as a window file (.wnd), its layers (with their assemblies'
// layers) as a drawing file (.bif/.aif), or the whole drawing (any other name); the drawing
// also goes to CADHOST_SAVE.
API int CadSaveAs(const char *file) {
    std::string path = slashes(file ? file : ""), ext = extension(path);
    Window *w = setWindow();
    bool ok;
    if (ext == "wnd" || ext == "bif" || ext == "aif") {
        if (!w) return noWindow();
        if (ext == "wnd") w->file = path;
        ok = ext == "wnd" ? writeWindowFile(path, *w) : writeLayers(path, *w);
    } else {
        saveDrawing(path);
        ok = (bool)std::ifstream(path);
    }
    if (const char *s = getenv("CADHOST_SAVE")) saveDrawing(s);
    return ok ? 1 : fail(1007, "Can't write " + path);
}

// A window file opened as the set window.
API int CadOpenWndW(const uint16_t *file, int readOnly) {
    (void)readOnly;
    std::string path = slashes(fromw(file));
    std::ifstream f(path);
    if (!f) return fail(1006, "Can't read window file " + path);
    Window w;
    w.file = path;
    w.name = path.substr(path.rfind('/') + 1);
    w.name = w.name.substr(0, w.name.rfind('.'));
    for (std::string line, key; std::getline(f, line);) {
        if (!line.empty() && line.back() == '\r') line.pop_back();
        std::istringstream in(line);
        if (!(in >> key)) continue;
        if (key == "phase") {
            w.phases.push_back(Phase());
            w.phases.back().num = (int)w.phases.size();
            in >> w.phases.back().layer;
        } else readWindowLine(key, in, w);
    }
    M.windows.push_back(w);
    M.curWnd = (int)M.windows.size() - 1;
    M.curPhase = 0;
    return 1;
}

API int CadCloseView() {
    if (!setWindow()) return noWindow();
    closeSetWindow(true);
    return 1;
}

// On the project system a closed window leaves the drawing, saved to its file when asked, and
// its layers are disowned (saved when asked) unless DoNotDisown.
API int CadCloseWindow(int save) {
    Window *w = setWindow();
    if (!w) return noWindow();
    if (project()) {
        for (auto &p : w->phases)
            if (Layer *l = layerByLink(p.layer))
                if (l->owned && save != DoNotDisown) {
                    l->owned = false;
                    if (save == RequestSave && !saveProjectLayer(*l)) return 0;
                }
        if (save == RequestSave && !w->file.empty() && !writeWindowFile(w->file, *w)) return fail(1007, "Can't write " + w->file);
    }
    closeSetWindow(!project());
    return 1;
}

API int CadDeleteWndNameW(const uint16_t *name) {
    std::string n = fromw(name);
    for (int i = 0; i < (int)M.windows.size(); i++)
        if (M.windows[i].name == n) {
            int set = M.curWnd;
            M.curWnd = i;
            closeSetWindow(false);
            if (set != i) M.curWnd = set > i ? set - 1 : set;
            return 1;
        }
    return fail(1117, "Window not found " + n);
}

// A photo in the set window of a window (by name; on the project system its file).
API int CadCreatePhotoLV(int quality, const Vec *eye, const Vec *look, double angle, double rot, const double *srcExt,
                         const char *source, const double *destExt) {
    (void)quality; (void)eye; (void)look; (void)angle;
    Window *w = setWindow();
    if (!w) return noWindow();
    std::string s = source ? source : "";
    bool found = project() ? (bool)std::ifstream(slashes(s))
                           : std::any_of(M.windows.begin(), M.windows.end(), [&](const Window &x) { return x.name == s; });
    if (!found) return fail(1117, "Window not found " + s);
    Photo p;
    p.source = s;
    std::copy(destExt, destExt + 4, p.dest);
    std::copy(srcExt, srcExt + 4, p.src);
    p.rotation = rot;
    w->photos.push_back(p);
    return 1;
}

// Layers. A new layer is linked into the set window as an editable phase and becomes the
// current and the set layer; on the project system it goes under the named layer alias.
API int CadCreateLayer(const char *name, const char *alias) {
    Window *w = setWindow();
    if (!w) return noWindow();
    Layer l;
    if (project()) {
        l.folder = databaseValue(0, alias ? alias : "", "path");
        if (l.folder.empty()) return fail(1033, std::string("Invalid alias ") + (alias ? alias : ""));
        l.owned = true;
    }
    l.link = nextLayerLink();
    l.name = name ? name : "";
    M.layers.push_back(l);
    M.curLay = M.setLay = l.link;
    M.curObj = M.curPri = -1;
    return addPhase(w, l.link, 1);
}

API int CadCreateLinkedLayer(int llink, int colour) {
    Window *w = setWindow();
    if (!w) return noWindow();
    return projectLayer(llink) ? addPhase(w, llink, colour) : noLayer();
}

API int CadOwnLayer(int llink) {
    Layer *l = projectLayer(llink);
    if (!l) return noLayer();
    l->owned = true;
    return 1;
}

API int CadDisownLayer(int llink, int save) {
    Layer *l = layerByLink(llink);
    if (!l) return noLayer();
    l->owned = false;
    return project() && save == RequestSave ? saveProjectLayer(*l) : 1;
}

// The objects of a drawing file's first layer go into the layer (after its own, or in place of
// them and their assemblies' layers), numbered on from its objects; the layers of their
// assemblies come as new layers.
API int CadOpenBifInLayer(const char *file, int llink, int replace) {
    std::string path = slashes(file ? file : "");
    if (!std::ifstream(path)) return fail(1006, "Can't read " + path);
    std::vector<Layer> read;
    loadDrawing(path, read);
    if (!layerByLink(llink)) return noLayer();
    if (replace)
        M.layers.erase(std::remove_if(M.layers.begin(), M.layers.end(), [&](const Layer &a) { return a.parentLay == llink; }), M.layers.end());
    Layer *l = layerByLink(llink);
    if (replace) l->objs.clear();
    int link = 0;
    for (auto &o : l->objs) link = std::max(link, o.link);
    std::map<int, int> moved;  // the file's object links and their new ones
    int next = nextLayerLink();
    if (!read.empty())
        for (auto o : read[0].objs) {
            moved[o.link] = link + 1;
            o.link = ++link;
            l->objs.push_back(o);
        }
    for (auto a : read)
        if (a.parentLay == read[0].link) {
            a.parentLay = llink;
            a.parentObj = moved[a.parentObj];
            a.link = next++;
            M.layers.push_back(a);
        }
    return 1;
}

API int CadLayerScanStartF(const char *wild, char *buf, int max, int *llink) {
    M.layScan.clear();
    for (auto &l : M.layers)
        if (globMatch(wild ? wild : "*", l.name)) M.layScan.push_back(l.link);
    return scanNext(buf, max, llink);
}
API int CadLayerNextF(char *buf, int max, int *llink) { return scanNext(buf, max, llink); }

// A layer's path: its name after the paths of the layers that hold it, joined by "\".
API int CadLayerPathFromLinkF(int llink, char *buf, int max) {
    Layer *l = layerByLink(llink);
    return l ? putb(buf, max, layerPath(*l)) : noLayer();
}
API int CadLayerLinkFromPath(const char *path) {
    for (auto &l : M.layers)
        if (layerPath(l) == (path ? path : "")) return l.link;
    return fail(1160, std::string("Invalid layer path ") + (path ? path : ""), -1);
}

API int CadGetLayerOfParent(int llink, int *olink) {
    Layer *l = layerByLink(llink);
    *olink = l ? l->parentObj : 0;
    if (!l || !l->parentLay) return fail(1153, "Layer has no parent", -1);
    return l->parentLay;
}

// The current layer if it has the name, else the first layer of that name.
API int CadCurLayName(const char *name) {
    std::string n = name ? name : "";
    Layer *cur = curLayer();
    if (cur && cur->name == n) return 1;
    for (auto &l : M.layers)
        if (l.name == n) return CadCurLayLink(l.link);
    return fail(1031, "Invalid layer name " + n);
}

API int CadSetLayer(int llink) {
    if (!layerByLink(llink)) return noLayer();
    M.setLay = llink;
    return 1;
}
API int CadGetSetLayLink() { return layerByLink(M.setLay) ? M.setLay : -1; }

// The current phase's link and settings.
API int CadGetCurPhaseLink() {
    Phase *p = phaseByNum(M.curPhase);
    return p ? p->layer : noPhase(-1);
}
API int CadCurPhaseStatus(int status) {
    Phase *p = phaseByNum(M.curPhase);
    if (!p) return noPhase();
    if (status < 1 || status > 4) return fail(1000, "Invalid phase status");
    p->status = status;
    return 1;
}
API int CadGetCurPhaseStatus() {
    Phase *p = phaseByNum(M.curPhase);
    return p ? p->status : noPhase();
}
API int CadCurPhasePen(int pen) {
    Phase *p = phaseByNum(M.curPhase);
    if (!p) return noPhase();
    p->pen = pen;
    return 1;
}
API int CadGetCurPhasePen() {
    Phase *p = phaseByNum(M.curPhase);
    return p ? p->pen : noPhase(-1);
}

static int phaseText(std::string Phase::*field, const char *value) {
    Phase *p = phaseByNum(M.curPhase);
    if (!p) return noPhase();
    p->*field = value ? value : "";
    return 1;
}
static int getPhaseText(std::string Phase::*field, char *buf, int max) {
    Phase *p = phaseByNum(M.curPhase);
    return p ? putb(buf, max, p->*field) : noPhase();
}
API int CadCurPhaseLStyle(const char *style) { return phaseText(&Phase::lstyle, style); }
API int CadCurPhaseCStyle(const char *style) { return phaseText(&Phase::cstyle, style); }
API int CadCurPhaseInc(const char *inclusion) { return phaseText(&Phase::inc, inclusion); }
API int CadGetCurPhaseLStyleF(char *buf, int max) { return getPhaseText(&Phase::lstyle, buf, max); }
API int CadGetCurPhaseCStyleF(char *buf, int max) { return getPhaseText(&Phase::cstyle, buf, max); }
API int CadGetCurPhaseIncF(char *buf, int max) { return getPhaseText(&Phase::inc, buf, max); }

// Objects. ObjectScanLayer visits the layer's objects whose names fit wild ("" and "**" take
// all); the extent is not modelled.
API int CadObjectScanLayer(int llink, const char *scan, const char *wild, int extentType, const Vec *lo, const Vec *hi) {
    (void)scan; (void)extentType; (void)lo; (void)hi;
    Layer *l = layerByLink(llink);
    if (!l) return noLayer();
    std::string w = wild ? wild : "";
    M.objScan.clear();
    for (auto &o : l->objs)
        if (w.empty() || globMatch(w, o.name)) M.objScan.push_back({llink, o.link});
    if (M.objScan.empty()) return 0;
    M.curLay = M.objScan.front().first;
    M.curObj = M.objScan.front().second;
    M.objScan.erase(M.objScan.begin());
    M.curPri = -1;
    return 1;
}

API int CadCurObjHook(const Vec *hook) {
    Obj *o = curObject();
    if (!o) return noObject();
    o->hook = *hook;
    return 1;
}
API int CadGetCurObjHook(Vec *hook) {
    Obj *o = curObject();
    if (!o) return noObject();
    *hook = o->hook;
    return 1;
}

// An object that holds an assembly's layer is an Assembly, any other Plain.
API int CadGetCurObjTypeF(char *buf, int max) {
    if (!curObject()) return noObject();
    bool assembly = std::any_of(M.layers.begin(), M.layers.end(), [](const Layer &l) { return l.parentLay == M.curLay && l.parentObj == M.curObj; });
    return putb(buf, max, assembly ? "Assembly" : "Plain");
}

// Viewing styles are not modelled: there is nothing to restore.
API int CadResetObject() { return curObject() ? 1 : noObject(); }

// Positions on the object; from another layer it is moved (or copied) into the current layer.
API int CadObjectGet(int llink, int olink, int copy) {
    Layer *from = layerByLink(llink), *to = curLayer();
    Obj *o = objByLink(from, olink);
    if (!o) return fail(1027, "Invalid object link");
    if (!to) return fail(1025, "No current layer");
    if (from != to) {
        Obj moved = *o;
        if (objByLink(to, olink))  // the link is taken there: the next free one
            for (auto &x : to->objs) moved.link = std::max(moved.link, x.link + 1);
        to->objs.push_back(moved);
        if (!copy) from->objs.erase(from->objs.begin() + (o - &from->objs[0]));
        olink = moved.link;
    }
    M.curObj = olink;
    M.curPri = -1;
    return 1;
}

// An assembly: an object of the set layer holding a new layer (type Assembly) for its members,
// which becomes the current layer.
API int CadCreateAssembly(const char *name, const Vec *hook) {
    Layer *set = layerByLink(M.setLay);
    if (!set) return fail(1025, "No set layer");
    Obj o;
    for (auto &x : set->objs) o.link = std::max(o.link, x.link);
    o.link++;
    o.name = name ? name : "";
    if (hook) o.hook = *hook;
    set->objs.push_back(o);
    Layer l;
    l.link = nextLayerLink();
    l.name = o.name;
    l.type = "Assembly";
    l.parentLay = M.setLay;
    l.parentObj = o.link;
    M.layers.push_back(l);
    M.curLay = l.link;
    M.curObj = M.curPri = -1;
    return 1;
}

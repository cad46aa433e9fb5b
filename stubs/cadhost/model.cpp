// Stand-in for the CAD host program (not the host itself): libmgdslink10.so's model, its error
// protocol, its plain text drawing file (read from CADHOST_DRAWING, written to CADHOST_SAVE),
// the user's answers (CADHOST_INPUT) and CadhostReset.
#include "cadhost.h"

#include <cstdio>
#include <cstdlib>
#include <cstring>
#include <fstream>
#include <mutex>
#include <sstream>

Model M;

static std::vector<std::pair<int, int>> errors;  // (AppErrorType, AppError)
static std::string errorText;

int fail(int code, const std::string &text, int ret) {
    errors.push_back({0, code});
    if (!errorText.empty()) errorText += "\n";
    errorText += text;
    return ret;
}

API int CadClearErrors() { errors.clear(); errorText.clear(); return 1; }
API int CadGetNumErrorsOccurred() { return (int)errors.size(); }
API int CadGetErrorsOccurred(int *list, int max) {
    int n = 0;
    for (auto &e : errors) {
        if (n + 2 > max) break;
        list[n++] = e.first;
        list[n++] = e.second;
    }
    return 1;
}
API int CadGetErrorTextF(char *buf, int max) { return putb(buf, max, errorText); }
API int CadErrorOccurred(int type, int code) {
    for (auto &e : errors)
        if (e.first == type && e.second == code) return 1;
    return 0;
}

int putb(char *buf, int max, const std::string &s) {
    if (!buf || max < 0) return 0;
    size_t n = s.size() < (size_t)max ? s.size() : (size_t)max;
    memcpy(buf, s.data(), n);
    buf[n] = 0;
    return 1;
}

int putw(uint16_t *buf, int max, const std::string &s) {
    if (!buf || max < 0) return 0;
    int n = 0;
    for (size_t i = 0; i < s.size() && n < max;) {  // UTF-8 to UTF-16 (BMP)
        unsigned char c = s[i];
        unsigned u = c;
        int len = c < 0x80 ? 1 : c < 0xE0 ? 2 : c < 0xF0 ? 3 : 4;
        if (len == 2) u = c & 0x1F; else if (len == 3) u = c & 0x0F; else if (len == 4) u = c & 0x07;
        for (int k = 1; k < len && i + k < s.size(); k++) u = (u << 6) | (s[i + k] & 0x3F);
        buf[n++] = (uint16_t)(u > 0xFFFF ? '?' : u);
        i += len;
    }
    buf[n] = 0;
    return 1;
}

std::string fromw(const uint16_t *w) {
    std::string s;
    for (; w && *w; w++) {
        unsigned u = *w;
        if (u < 0x80) s += (char)u;
        else if (u < 0x800) { s += (char)(0xC0 | (u >> 6)); s += (char)(0x80 | (u & 0x3F)); }
        else { s += (char)(0xE0 | (u >> 12)); s += (char)(0x80 | ((u >> 6) & 0x3F)); s += (char)(0x80 | (u & 0x3F)); }
    }
    return s;
}

std::string setting(const std::string &key, const std::string &dflt) {
    for (auto &kv : M.settings)
        if (kv.first == key) return kv.second;
    return dflt;
}

void setSetting(const std::string &key, const std::string &value) {
    for (auto &kv : M.settings)
        if (kv.first == key) { kv.second = value; return; }
    M.settings.push_back({key, value});
}

std::string nextInput() {
    if (M.input.empty()) return "Escape";
    std::string s = M.input.front();
    M.input.erase(M.input.begin());
    return s;
}

Window *setWindow() {
    if (M.curWnd < 0 || M.curWnd >= (int)M.windows.size()) return nullptr;
    return &M.windows[M.curWnd];
}

Phase *phaseByNum(int num) {
    Window *w = setWindow();
    if (w)
        for (auto &p : w->phases)
            if (p.num == num) return &p;
    return nullptr;
}

Layer *layerByLink(int link) {
    for (auto &l : M.layers)
        if (l.link == link) return &l;
    return nullptr;
}

Obj *objByLink(Layer *lay, int link) {
    if (lay)
        for (auto &o : lay->objs)
            if (o.link == link) return &o;
    return nullptr;
}

Layer *curLayer() { return layerByLink(M.curLay); }
Obj *curObject() { return objByLink(curLayer(), M.curObj); }
Prim *curPrim() {
    Obj *o = curObject();
    if (o)
        for (auto &p : o->prims)
            if (p.link == M.curPri) return &p;
    return nullptr;
}

// '*' matches any run of characters, '?' one character; case is ignored.
bool globMatch(const std::string &pat, const std::string &name) {
    size_t p = 0, n = 0, star = std::string::npos, mark = 0;
    while (n < name.size()) {
        if (p < pat.size() && pat[p] == '*') { star = p++; mark = n; }
        else if (p < pat.size() && (pat[p] == '?' || toupper(pat[p]) == toupper(name[n]))) { p++; n++; }
        else if (star != std::string::npos) { p = star + 1; n = ++mark; }
        else return false;
    }
    while (p < pat.size() && pat[p] == '*') p++;
    return p == pat.size();
}

static const char *statusNames[] = {"Error", "Editable", "Hittable", "Visible", "Invisible"};

int phaseStatusFromName(const std::string &s) {
    for (int i = 1; i <= 4; i++)
        if (s == statusNames[i]) return i;
    return atoi(s.c_str());
}

std::string rest(std::istringstream &in) {
    std::string r;
    std::getline(in, r);
    size_t b = r.find_first_not_of(" \t");
    return b == std::string::npos ? "" : r.substr(b);
}

// The lines of a text; "\r\n" and "\n" end a line.
static std::vector<std::string> lines(const std::string &s) {
    std::vector<std::string> v(1);
    for (char c : s)
        if (c == '\n') v.emplace_back();
        else if (c != '\r') v.back() += c;
    return v;
}

bool readWindowLine(const std::string &key, std::istringstream &in, Window &w) {
    Phase *p = w.phases.empty() ? nullptr : &w.phases.back();
    if (key == "view") in >> w.view[0] >> w.view[1] >> w.view[2] >> w.view[3];
    else if (key == "units") in >> w.units >> w.places;
    else if (key == "photo") {
        Photo ph{};
        for (double &d : ph.dest) in >> d;
        for (double &d : ph.src) in >> d;
        in >> ph.rotation;
        ph.source = rest(in);
        w.photos.push_back(ph);
    }
    else if (!p) return false;
    else if (key == "status") p->status = phaseStatusFromName(rest(in));
    else if (key == "pen") in >> p->pen;
    else if (key == "lstyle") p->lstyle = rest(in);
    else if (key == "cstyle") p->cstyle = rest(in);
    else if (key == "inc") p->inc += rest(in) + "\r\n";
    else return false;
    return true;
}

void loadDrawing(const std::string &path, std::vector<Layer> &layers) {
    std::ifstream f(path);
    std::string line;
    Layer *lay = nullptr;
    Obj *obj = nullptr;
    Prim *pri = nullptr;
    while (std::getline(f, line)) {
        if (!line.empty() && line.back() == '\r') line.pop_back();
        std::istringstream in(line);
        std::string key;
        if (!(in >> key) || key[0] == '#') continue;
        if (key == "set") { std::string k; in >> k; setSetting(k, rest(in)); }
        else if (key == "attrstyle") { std::string k; in >> k; M.attrstyles[k] = rest(in); }
        else if (key == "window") { M.windows.push_back(Window()); M.windows.back().name = rest(in); }
        else if (key == "phase" && !M.windows.empty()) {
            Phase p;
            in >> p.num >> p.layer;
            std::string kv;
            while (in >> kv) {
                size_t eq = kv.find('=');
                std::string k = kv.substr(0, eq), v = eq == std::string::npos ? "" : kv.substr(eq + 1);
                if (k == "status") p.status = phaseStatusFromName(v);
                else if (k == "pen") p.pen = atoi(v.c_str());
                else if (k == "lstyle") p.lstyle = v;
                else if (k == "cstyle") p.cstyle = v;
                else if (k == "inc") p.inc = v;
            }
            M.windows.back().phases.push_back(p);
        }
        else if (key == "layer") {
            layers.push_back(Layer());
            lay = &layers.back();
            in >> lay->link;
            lay->name = rest(in);
            obj = nullptr; pri = nullptr;
        }
        else if (key == "label" && lay) lay->label = rest(in);
        else if (key == "type" && lay) lay->type = rest(in);
        else if (key == "temp" && lay) lay->temp = rest(in) == "1";
        else if (key == "owned" && lay) lay->owned = rest(in) == "1";
        else if (key == "parent" && lay) in >> lay->parentLay >> lay->parentObj;
        else if (key == "object" && lay) {
            lay->objs.push_back(Obj());
            obj = &lay->objs.back();
            in >> obj->link;
            obj->name = rest(in);
            pri = nullptr;
        }
        else if (key == "hook" && obj) in >> obj->hook.x >> obj->hook.y >> obj->hook.z;
        else if (key == "mnem" && obj) obj->mnem = rest(in);
        else if (key == "attr" && obj) {  // an attribute's further lines repeat its name
            std::string k;
            in >> k;
            if (!obj->attrs.empty() && obj->attrs.back().first == k) obj->attrs.back().second += "\r\n" + rest(in);
            else obj->attrs.push_back({k, rest(in)});
        }
        else if (key == "prim" && obj) {
            obj->prims.push_back(Prim());
            pri = &obj->prims.back();
            in >> pri->link >> pri->type >> pri->style >> pri->colour;
        }
        else if (key == "pt" && pri) {
            Pt p{{0, 0, 0}, 0};
            in >> p.p.x >> p.p.y >> p.p.z >> p.bulge;
            pri->pts.push_back(p);
        }
        else if (key == "text" && pri) pri->text = rest(in);
        else if (!M.windows.empty()) readWindowLine(key, in, M.windows.back());
    }
}

void writeWindow(FILE *f, const Window &w, bool wndFile) {
    if (!wndFile) fprintf(f, "window %s\n", w.name.c_str());
    for (auto &p : w.phases) {
        const char *status = statusNames[p.status >= 1 && p.status <= 4 ? p.status : 0];
        if (wndFile) {
            Layer *l = layerByLink(p.layer);
            fprintf(f, "phase %d %s\n  status %s\n  pen %d\n", p.layer, l ? l->name.c_str() : "", status, p.pen);
            if (!p.lstyle.empty()) fprintf(f, "  lstyle %s\n", p.lstyle.c_str());
            if (!p.cstyle.empty()) fprintf(f, "  cstyle %s\n", p.cstyle.c_str());
        } else {
            fprintf(f, "phase %d %d status=%s pen=%d", p.num, p.layer, status, p.pen);
            if (!p.lstyle.empty()) fprintf(f, " lstyle=%s", p.lstyle.c_str());
            if (!p.cstyle.empty()) fprintf(f, " cstyle=%s", p.cstyle.c_str());
            fprintf(f, "\n");
        }
        for (auto &entry : lines(p.inc))
            if (!entry.empty()) fprintf(f, "  inc %s\n", entry.c_str());
    }
    if (!wndFile && (w.units != "mm" || w.places != 2)) fprintf(f, "units %s %d\n", w.units.c_str(), w.places);
    if (w.view[0] || w.view[1] || w.view[2] || w.view[3])
        fprintf(f, "view %.10g %.10g %.10g %.10g\n", w.view[0], w.view[1], w.view[2], w.view[3]);
    for (auto &p : w.photos)
        fprintf(f, "photo %.10g %.10g %.10g %.10g %.10g %.10g %.10g %.10g %.10g %s\n", p.dest[0], p.dest[1], p.dest[2],
                p.dest[3], p.src[0], p.src[1], p.src[2], p.src[3], p.rotation, p.source.c_str());
}

void writeLayer(FILE *f, const Layer &l) {
    fprintf(f, "layer %d %s\n", l.link, l.name.c_str());
    if (!l.label.empty()) fprintf(f, "  label %s\n", l.label.c_str());
    if (l.type != "DRAWING") fprintf(f, "  type %s\n", l.type.c_str());
    if (l.temp) fprintf(f, "  temp 1\n");
    if (l.owned) fprintf(f, "  owned 1\n");
    if (l.parentLay) fprintf(f, "  parent %d %d\n", l.parentLay, l.parentObj);
    for (auto &o : l.objs) {
        fprintf(f, "  object %d %s\n", o.link, o.name.c_str());
        if (o.hook.x || o.hook.y || o.hook.z) fprintf(f, "    hook %.10g %.10g %.10g\n", o.hook.x, o.hook.y, o.hook.z);
        if (!o.mnem.empty()) fprintf(f, "    mnem %s\n", o.mnem.c_str());
        for (auto &a : o.attrs)
            for (auto &line : lines(a.second)) fprintf(f, "    attr %s %s\n", a.first.c_str(), line.c_str());
        for (auto &p : o.prims) {
            fprintf(f, "    prim %d %s %s %d\n", p.link, p.type.c_str(), p.style.c_str(), p.colour);
            for (auto &pt : p.pts)
                fprintf(f, "      pt %.10g %.10g %.10g %.10g\n", pt.p.x, pt.p.y, pt.p.z, pt.bulge);
            if (!p.text.empty()) fprintf(f, "      text %s\n", p.text.c_str());
        }
    }
}

void saveDrawing(const std::string &path) {
    FILE *f = fopen(path.c_str(), "w");
    if (!f) return;
    for (auto &kv : M.settings) fprintf(f, "set %s %s\n", kv.first.c_str(), kv.second.c_str());
    for (auto &kv : M.attrstyles) fprintf(f, "attrstyle %s %s\n", kv.first.c_str(), kv.second.c_str());
    for (auto &w : M.windows) writeWindow(f, w, false);
    for (auto &l : M.layers) writeLayer(f, l);
    fclose(f);
}

static void readInput(const char *path) {
    std::ifstream f(path);
    std::string line;
    while (std::getline(f, line)) {
        if (!line.empty() && line.back() == '\r') line.pop_back();
        if (!line.empty() && line[0] != '#') M.input.push_back(line);
    }
}

API int CadhostReset() {
    M = Model();
    CadClearErrors();
    if (const char *d = getenv("CADHOST_DRAWING")) loadDrawing(d);
    if (const char *i = getenv("CADHOST_INPUT")) readInput(i);
    loadPrefs();
    return 1;
}

static void saveOnExit() {
    if (const char *s = getenv("CADHOST_SAVE")) saveDrawing(s);
}

// Defined last, so it runs after the model and the error list are constructed.
static struct OnLoad {
    OnLoad() { CadhostReset(); atexit(saveOnExit); }
} onLoad;

// Stand-in for the CAD host program (not the host itself): the drawing's phases, layers,
// objects and primitives, the current items, the edit filters and the scans over them.
#include "cadhost.h"

#include <algorithm>
#include <cstdlib>

API int CadCurPhaseNum(int num) {
    Phase *p = phaseByNum(num);
    if (!p) return fail(1029, "Invalid phase number");
    M.curPhase = num;
    M.curLay = p->layer;
    return 1;
}

API int CadGetCurPhaseNameWF(uint16_t *buf, int max) {
    Phase *p = phaseByNum(M.curPhase);
    if (!p) return fail(1029, "No current phase");
    Layer *l = layerByLink(p->layer);
    if (!l) return fail(1039, "Phase linked to a layer not in the drawing");
    return putw(buf, max, l->name);
}

API int CadSetEditLineStyle(const char *s) { M.editLine = s ? s : ""; return 1; }
API int CadSetEditText(const char *s) { M.editText = s ? s : ""; return 1; }
API int CadSetEditMaterial(const char *s) { M.editMaterial = s ? s : ""; return 1; }
API int CadSetEditObj(const char *s) { M.editObj = s ? s : ""; return 1; }

API int CadGetXMLAttrstyleF(char *buf, int max, const char *name) {
    auto it = M.attrstyles.find(name ? name : "");
    if (it == M.attrstyles.end()) return fail(1003, std::string("Can't find attribute style ") + (name ? name : ""));
    return putb(buf, max, it->second);
}

// The object edit filter: a name pattern ("" and "**" take every name), then optionally a
// condition in brackets; the one condition known here is "R.PrimitiveCount = n".
static bool objPasses(const Obj &o) {
    std::string f = M.editObj, pat = f, cond;
    size_t b = f.find('(');
    if (b != std::string::npos) {
        pat = f.substr(0, b);
        cond = f.substr(b + 1, f.rfind(')') == std::string::npos ? std::string::npos : f.rfind(')') - b - 1);
    }
    pat.erase(pat.find_last_not_of(" ") + 1);
    if (!pat.empty() && !globMatch(pat, o.name)) return false;
    if (!cond.empty()) {
        size_t eq = cond.find('=');
        std::string field = cond.substr(0, eq);
        field.erase(std::remove(field.begin(), field.end(), ' '), field.end());
        if (field == "R.PrimitiveCount" && eq != std::string::npos)
            return (int)o.prims.size() == atoi(cond.c_str() + eq + 1);
        return false;
    }
    return true;
}

// Scan letters: E editable phases, H editable or hittable, V any shown phase; others take all.
static bool statusIn(int status, const std::string &mode) {
    if (mode == "E") return status == 1;
    if (mode == "H") return status <= 2;
    if (mode == "V") return status <= 3;
    return true;
}

static bool primPasses(const Prim &p) {
    if (p.type == "TEXT") return M.editText == "ALL" || globMatch(M.editText, p.style);
    return M.editLine == "ALL" || globMatch(M.editLine, p.style);
}

API int CadObjectNext() {
    if (M.objScan.empty()) return 0;
    M.curLay = M.objScan.front().first;
    M.curObj = M.objScan.front().second;
    M.curPri = -1;
    M.objScan.erase(M.objScan.begin());
    return 1;
}

API int CadObjectScan(const char *mode) {
    M.objScan.clear();
    std::vector<int> seen;
    if (Window *w = setWindow())
        for (auto &ph : w->phases) {
            Layer *l = layerByLink(ph.layer);
            if (!l || !statusIn(ph.status, mode ? mode : "") ||
                std::find(seen.begin(), seen.end(), l->link) != seen.end()) continue;
            seen.push_back(l->link);
            for (auto &o : l->objs)
                if (objPasses(o)) M.objScan.push_back({l->link, o.link});
        }
    return CadObjectNext();
}

API int CadPrimScan(const char *mode) {
    (void)mode;
    Obj *o = curObject();
    if (!o) return fail(1024, "No current object");
    M.priScan.clear();
    for (auto &p : o->prims)
        if (primPasses(p)) M.priScan.push_back(p.link);
    if (M.priScan.empty()) return 0;
    M.curPri = M.priScan.front();
    M.priScan.erase(M.priScan.begin());
    return 1;
}

API int CadGetCurLayLink() { return curLayer() ? M.curLay : -1; }
API int CadGetCurObjLink() { return curObject() ? M.curObj : -1; }

API int CadGetCurLayNameF(char *buf, int max) {
    Layer *l = curLayer();
    return l ? putb(buf, max, l->name) : fail(1025, "No current layer");
}

API int CadGetCurObjNameF(char *buf, int max) {
    Obj *o = curObject();
    return o ? putb(buf, max, o->name) : fail(1024, "No current object");
}

API int CadGetMnemonicsF(char *buf, int max) {
    Obj *o = curObject();
    return o ? putb(buf, max, o->mnem) : fail(1024, "No current object");
}

API int CadSelectObject() { M.selectMode = 1; return 1; }

API int CadCurObject(int llink, int olink) {
    Layer *l = layerByLink(llink);
    if (!l) return fail(1028, "Invalid layer link");
    if (!objByLink(l, olink)) return fail(1027, "Invalid object link");
    M.curLay = llink;
    M.curObj = olink;
    M.curPri = -1;
    return 1;
}

API int CadDeleteObject(int llink, int olink) {
    Layer *l = layerByLink(llink);
    if (!l) return fail(1028, "Invalid layer link");
    auto it = std::find_if(l->objs.begin(), l->objs.end(), [&](const Obj &o) { return o.link == olink; });
    if (it == l->objs.end()) return fail(1027, "Invalid object link");
    l->objs.erase(it);
    if (M.curLay == llink && M.curObj == olink) { M.curObj = -1; M.curPri = -1; }
    return 1;
}

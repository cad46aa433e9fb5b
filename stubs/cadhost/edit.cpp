// Stand-in for the CAD host program (not the host itself): editing the drawing. The current
// primitive and its points, lines drawn with MoveTo/BulgeTo/Polyline, vertices deleted and lines
// joined, the selection (kept in the setting "selection" as "<layer>/<object>/<primitive> ..."),
// copy, paste and snip, temporary layers and fast-draw phases, undo markers, and the set colour,
// line and char styles (settings "colour", "linestyle", "charstyle") that also restyle the selection.
#include "cadhost.h"

#include <algorithm>
#include <cmath>
#include <cstdio>
#include <sstream>

struct Tri { int l, o, p; };

static std::vector<Tri> selection() {
    std::vector<Tri> sel;
    std::istringstream in(setting("selection"));
    Tri t;
    char slash;
    while (in >> t.l >> slash >> t.o >> slash >> t.p) sel.push_back(t);
    return sel;
}

static void setSelection(const std::vector<Tri> &sel) {
    std::string s;
    for (auto &t : sel) s += (s.empty() ? "" : " ") + std::to_string(t.l) + "/" + std::to_string(t.o) + "/" + std::to_string(t.p);
    setSetting("selection", s);
}

static Prim *primAt(int l, int o, int p) {
    if (Obj *obj = objByLink(layerByLink(l), o))
        for (auto &pr : obj->prims)
            if (pr.link == p) return &pr;
    return nullptr;
}

// New links are one past the highest in the drawing, so items keep theirs when they move.
static int newLayerLink() {
    int n = 0;
    for (auto &l : M.layers) n = std::max(n, l.link);
    return n + 1;
}

static int newObjLink() {
    int n = 0;
    for (auto &l : M.layers)
        for (auto &o : l.objs) n = std::max(n, o.link);
    return n + 1;
}

static int newPrimLink() {
    int n = 0;
    for (auto &l : M.layers)
        for (auto &o : l.objs)
            for (auto &p : o.prims) n = std::max(n, p.link);
    return n + 1;
}

static std::string where(Layer *l, Obj *o) { return (l ? l->name : "?") + "/" + (o ? o->name : "?"); }

API int CadCurLayLink(int llink) {
    if (!layerByLink(llink)) return fail(1028, "Invalid layer link");
    M.curLay = llink;
    M.curObj = M.curPri = -1;
    return 1;
}

API int CadCurObjLink(int olink) {
    if (!curLayer()) return fail(1025, "No current layer");
    if (!objByLink(curLayer(), olink)) return fail(1027, "Invalid object link");
    M.curObj = olink;
    M.curPri = -1;
    return 1;
}

API int CadCurPriLink(int plink) {
    if (!curObject()) return fail(1024, "No current object");
    if (!primAt(M.curLay, M.curObj, plink)) return fail(1026, "Invalid primitive link");
    M.curPri = plink;
    return 1;
}

API int CadCurPrimitive(int llink, int olink, int plink) {
    if (!primAt(llink, olink, plink)) return fail(1026, "Invalid primitive link");
    M.curLay = llink;
    M.curObj = olink;
    M.curPri = plink;
    return 1;
}

API int CadGetCurPriLink() { return curPrim() ? M.curPri : -1; }

API int CadGetCurPriNP() {
    Prim *p = curPrim();
    return p ? (int)p->pts.size() : fail(1023, "No current primitive", -1);
}

// Points are numbered from 1.
API int CadGetCurPriPt(int i, Vec *pos) {
    Prim *p = curPrim();
    if (!p) return fail(1023, "No current primitive");
    if (i < 1 || i > (int)p->pts.size()) return fail(1000, "No point " + std::to_string(i));
    *pos = p->pts[i - 1].p;
    return 1;
}

API int CadGetCurPriPts(int n, Vec *pos) {
    Prim *p = curPrim();
    if (!p) return fail(1023, "No current primitive");
    if (n < 0 || n > (int)p->pts.size()) return fail(1000, "The primitive has " + std::to_string(p->pts.size()) + " points");
    for (int i = 0; i < n; i++) pos[i] = p->pts[i].p;
    return 1;
}

// The bulge of the span from point i to the next, about the z axis (the last point's is 0).
API int CadGetCurPriBulge(int i, Vec *axis, double *bulge) {
    Prim *p = curPrim();
    if (!p) return fail(1023, "No current primitive");
    if (i < 1 || i > (int)p->pts.size()) return fail(1000, "No point " + std::to_string(i));
    *axis = {0, 0, 1};
    *bulge = p->pts[i - 1].bulge;
    return 1;
}

API int CadGetCurPriTypeF(char *buf, int max) {
    Prim *p = curPrim();
    return p ? putb(buf, max, p->type) : fail(1023, "No current primitive");
}

API int CadGetCurPriStyleF(char *buf, int max) {
    Prim *p = curPrim();
    return p ? putb(buf, max, p->style) : fail(1023, "No current primitive");
}

API int CadGetCurLayTypeF(char *buf, int max) {
    Layer *l = curLayer();
    return l ? putb(buf, max, l->type) : fail(1025, "No current layer");
}

API int CadIsCurLayTemp() {
    Layer *l = curLayer();
    return l ? l->temp : fail(1025, "No current layer", -1);
}

API int CadGetCurObjExtent(double *xlo, double *ylo, double *xhi, double *yhi) {
    Obj *o = curObject();
    if (!o) return fail(1024, "No current object");
    *xlo = *ylo = HUGE_VAL;
    *xhi = *yhi = -HUGE_VAL;
    for (auto &p : o->prims)
        for (auto &pt : p.pts) {
            *xlo = std::min(*xlo, pt.p.x); *ylo = std::min(*ylo, pt.p.y);
            *xhi = std::max(*xhi, pt.p.x); *yhi = std::max(*yhi, pt.p.y);
        }
    if (*xlo > *xhi) *xlo = *ylo = *xhi = *yhi = 0;
    return 1;
}

// Selection. In object mode (1) an object is selected with all its primitives.
API int CadDeselectAll() { setSelection({}); return 1; }
API int CadSelectPrim() { M.selectMode = 2; setSelection({}); return 1; }
API int CadGetSelectMode() { return M.selectMode; }
API int CadGetNumSelPrim() { return (int)selection().size(); }

API int CadSelectAdd() {
    Obj *o = curObject();
    if (!o) return fail(1024, "No current object");
    if (M.selectMode == 2 && !curPrim()) return fail(1023, "No current primitive");
    auto sel = selection();
    for (auto &p : o->prims) {
        if (M.selectMode == 2 && p.link != M.curPri) continue;
        bool in = false;
        for (auto &t : sel) in = in || (t.l == M.curLay && t.o == M.curObj && t.p == p.link);
        if (!in) sel.push_back({M.curLay, M.curObj, p.link});
    }
    setSelection(sel);
    return 1;
}

API int CadGetPriSelections(int n, Tri *out) {
    auto sel = selection();
    if (n < 0 || n > (int)sel.size()) return fail(1094, std::to_string(sel.size()) + " primitives are selected");
    for (int i = 0; i < n; i++) out[i] = sel[i];
    return 1;
}

static void erasePrim(int l, int o, int p) {
    if (Obj *obj = objByLink(layerByLink(l), o))
        obj->prims.erase(std::remove_if(obj->prims.begin(), obj->prims.end(), [&](const Prim &x) { return x.link == p; }),
                         obj->prims.end());
    if (M.curLay == l && M.curObj == o && M.curPri == p) M.curPri = -1;
    if (M.drawLay == l && M.drawObj == o && M.drawPri == p) M.drawPri = -1;
}

API int CadDeleteSelection() {
    auto sel = selection();
    if (sel.empty()) return fail(1053, "Nothing is selected");
    for (auto &t : sel) erasePrim(t.l, t.o, t.p);
    setSelection({});
    shown("Deleted %zu selected primitive(s)", sel.size());
    return 1;
}

API int CadCopySelection() {
    auto sel = selection();
    if (sel.empty()) return fail(1053, "Nothing is selected");
    M.clipboard.clear();
    for (auto &t : sel)
        if (Prim *p = primAt(t.l, t.o, t.p)) M.clipboard.push_back(*p);
    return 1;
}

// The clipboard's primitives go into the current object and become the selection.
API int CadPaste() {
    Obj *o = curObject();
    if (!o) return fail(1024, "No current object");
    if (M.clipboard.empty()) return fail(1097, "The clipboard is empty");
    std::vector<Tri> sel;
    for (Prim p : M.clipboard) {
        p.link = newPrimLink();
        o->prims.push_back(p);
        sel.push_back({M.curLay, M.curObj, p.link});
        M.curPri = p.link;
    }
    setSelection(sel);
    shown("Pasted %zu primitive(s) into %s", sel.size(), where(curLayer(), o).c_str());
    return 1;
}

static bool samePos(const Vec &a, const Vec &b) {
    return std::fabs(a.x - b.x) < 1e-9 && std::fabs(a.y - b.y) < 1e-9 && std::fabs(a.z - b.z) < 1e-9;
}

// Each selected line is cut at its inner vertices that the current primitive shares, one line
// per piece (the first keeps the line's link). No piece is deleted here; the selection is
// dropped with the cut.
API int CadSnipSel(int delFlag) {
    (void)delFlag;
    Prim *cutter = curPrim();
    if (!cutter) return fail(1023, "No current primitive");
    std::vector<Pt> cuts = cutter->pts;
    for (auto &t : selection()) {
        Prim *p = primAt(t.l, t.o, t.p);
        if (!p || (t.l == M.curLay && t.o == M.curObj && t.p == M.curPri) || p->type != "LINE") continue;
        std::vector<std::vector<Pt>> pieces(1);
        for (size_t i = 0; i < p->pts.size(); i++) {
            pieces.back().push_back(p->pts[i]);
            bool cut = i > 0 && i + 1 < p->pts.size() &&
                       std::any_of(cuts.begin(), cuts.end(), [&](const Pt &c) { return samePos(c.p, p->pts[i].p); });
            if (cut) { pieces.back().back().bulge = 0; pieces.push_back({p->pts[i]}); }
        }
        Prim whole = *p;
        Obj *o = objByLink(layerByLink(t.l), t.o);
        p->pts = pieces[0];
        for (size_t k = 1; k < pieces.size(); k++) {
            Prim piece = whole;
            piece.link = newPrimLink();
            piece.pts = pieces[k];
            o->prims.push_back(piece);
        }
        shown("Snipped the line %d/%d/%d into %zu lines", t.l, t.o, t.p, pieces.size());
    }
    setSelection({});
    return 1;
}

// Lines are drawn into the current object; with none, into a new object (named by the setting
// "defobjname") on the current layer, or else on the first editable phase's layer.
static Obj *drawObject() {
    if (Obj *o = curObject()) return o;
    Layer *l = curLayer();
    if (!l && setWindow())
        for (auto &ph : setWindow()->phases)
            if (!l && ph.status == 1) l = layerByLink(ph.layer);
    if (!l) return nullptr;
    Obj o;
    o.link = newObjLink();
    o.name = setting("defobjname", "Object");
    o.hook = M.pen;
    l->objs.push_back(o);
    M.curLay = l->link;
    M.curObj = o.link;
    return &l->objs.back();
}

static Prim *newLine(Obj *o, const std::vector<Pt> &pts) {
    Prim p;
    p.link = newPrimLink();
    p.style = setting("linestyle", "SOLID");
    p.colour = atoi(setting("colour", "1").c_str());
    p.pts = pts;
    o->prims.push_back(p);
    M.curPri = p.link;
    setSelection({{M.curLay, M.curObj, p.link}});
    return &o->prims.back();
}

API int CadMoveTo(const Vec *pos) {
    M.pen = *pos;
    M.drawPri = -1;
    return 1;
}

// An arc (or, with bulge 0, a straight span) from the pen to pos: it starts a new line, made
// current and selected, after MoveTo, and otherwise goes on with the line being drawn.
API int CadBulgeTo(double bulge, const Vec *pos) {
    Prim *line = primAt(M.drawLay, M.drawObj, M.drawPri);
    if (line) {
        line->pts.back().bulge = bulge;
        line->pts.push_back({*pos, 0});
    } else {
        Obj *o = drawObject();
        if (!o) return fail(1024, "No current object");
        line = newLine(o, {{M.pen, bulge}, {*pos, 0}});
        M.drawLay = M.curLay; M.drawObj = M.curObj; M.drawPri = line->link;
    }
    shown("Draw: to (%g, %g, %g), bulge %g, line %d in %s", pos->x, pos->y, pos->z, bulge, line->link,
          where(layerByLink(M.drawLay), objByLink(layerByLink(M.drawLay), M.drawObj)).c_str());
    M.pen = *pos;
    return 1;
}

// A whole line; an arc whose axis points down (z < 0) turns the other way.
API int CadPolyline(int n, const Vec *pts, const double *bulges, const Vec *axes) {
    if (n < 2) return fail(1151, "A line needs two points");
    Obj *o = drawObject();
    if (!o) return fail(1024, "No current object");
    std::vector<Pt> v;
    for (int i = 0; i < n; i++) {
        double b = bulges && i + 1 < n ? bulges[i] : 0;
        v.push_back({pts[i], axes && axes[i].z < 0 ? -b : b});
    }
    Prim *line = newLine(o, v);
    M.drawPri = -1;
    shown("Draw: line %d of %d points from (%g, %g, %g) to (%g, %g, %g) in %s", line->link, n, pts[0].x, pts[0].y,
          pts[0].z, pts[n - 1].x, pts[n - 1].y, pts[n - 1].z, where(curLayer(), o).c_str());
    return 1;
}

API int CadCreateObject(const char *name, const Vec *pos) {
    Layer *l = curLayer();
    if (!l) return fail(1025, "No current layer");
    Obj o;
    o.link = newObjLink();
    o.name = name ? name : "";
    o.hook = *pos;
    l->objs.push_back(o);
    M.curObj = o.link;
    M.curPri = M.drawPri = -1;
    return 1;
}

// Vertices are numbered from 0 here. The span before the vertex takes the place of both.
API int CadVertexDelete(int vertex, int redraw) {
    (void)redraw;
    Prim *p = curPrim();
    if (!p) return fail(1023, "No current primitive");
    if (vertex < 0 || vertex >= (int)p->pts.size() || p->pts.size() <= 2) return fail(1058, "Can't delete the vertex");
    p->pts.erase(p->pts.begin() + vertex);
    p->pts.back().bulge = 0;
    shown("Deleted vertex %d of line %d", vertex + 1, p->link);
    return 1;
}

static void reversePts(std::vector<Pt> &v) {
    std::vector<Pt> r(v.rbegin(), v.rend());
    for (size_t i = 0; i + 1 < r.size(); i++) r[i].bulge = -v[v.size() - 2 - i].bulge;
    r.back().bulge = 0;
    v = r;
}

static double dist(const Vec &a, const Vec &b) { return std::hypot(a.x - b.x, a.y - b.y, a.z - b.z); }

// The current line and another become one: the other's end nearest toPos meets the current
// line's end nearest fromPos. The current line keeps its link; the other is deleted.
API int CadCurPriJoin(const Vec *fromPos, int llink, int olink, int plink, const Vec *toPos) {
    Prim *cur = curPrim(), *other = primAt(llink, olink, plink);
    if (!cur) return fail(1023, "No current primitive");
    if (!other || other == cur) return fail(1068, "Join failed");
    std::vector<Pt> a = other->pts, b = cur->pts;
    if (dist(*toPos, a.front().p) < dist(*toPos, a.back().p)) reversePts(a);
    if (dist(*fromPos, b.back().p) < dist(*fromPos, b.front().p)) reversePts(b);
    if (samePos(a.back().p, b.front().p)) a.pop_back();
    a.insert(a.end(), b.begin(), b.end());
    cur->pts = a;
    auto sel = selection();
    sel.erase(std::remove_if(sel.begin(), sel.end(), [&](const Tri &t) { return t.l == llink && t.o == olink && t.p == plink; }),
              sel.end());
    setSelection(sel);
    int keep = cur->link;
    erasePrim(llink, olink, plink);
    shown("Joined line %d onto line %d: %zu points", plink, keep, a.size());
    return 1;
}

API int CadCreateTempLayer(const char *name) {
    Layer l;
    l.link = newLayerLink();
    l.name = name ? name : "";
    l.temp = true;
    M.layers.push_back(l);
    return l.link;
}

// Fast-draw phases are numbered -2, -3, ... in the set window.
API int CadCreateFastDrawPhase(int llink, int colour, int status) {
    if (!layerByLink(llink)) return fail(1028, "Invalid layer link");
    if (!setWindow()) return fail(1162, "No window");
    Phase p;
    for (p.num = -2; phaseByNum(p.num); p.num--) {}
    p.layer = llink;
    p.pen = colour;
    p.status = status;
    setWindow()->phases.push_back(p);
    return 1;
}

bool project();                        // gdstran.cpp
int saveProjectLayer(const Layer &l);  // gdstran.cpp

// On the project system the layer stays in the project, its file written first on RequestSave.
API int CadDeleteLayer(int llink, int saveFlag) {
    Layer *l = layerByLink(llink);
    if (!l) return fail(1028, "Invalid layer link");
    if (project() && saveFlag == 2 && !saveProjectLayer(*l)) return 0;
    shown("Layer %s removed", l->name.c_str());
    for (auto &w : M.windows)
        w.phases.erase(std::remove_if(w.phases.begin(), w.phases.end(), [&](const Phase &p) { return p.layer == llink; }),
                       w.phases.end());
    if (!project()) M.layers.erase(M.layers.begin() + (l - &M.layers[0]));
    auto sel = selection();
    sel.erase(std::remove_if(sel.begin(), sel.end(), [&](const Tri &t) { return t.l == llink; }), sel.end());
    setSelection(sel);
    if (M.curLay == llink) M.curLay = M.curObj = M.curPri = -1;
    if (M.drawLay == llink) M.drawPri = -1;
    if (M.setLay == llink) M.setLay = -1;
    return 1;
}

API int CadUndoSetMarker() {
    M.undo.push_back({M.settings, M.windows, M.layers, M.curPhase, M.curLay, M.curObj, M.curPri});
    return 1;
}

API int CadUndoDisable() { M.undo.clear(); return 1; }

// Back to the last marker, which is used up.
API int CadUndo() {
    if (M.undo.empty()) return fail(1075, "Nothing to undo");
    Snapshot &s = M.undo.back();
    M.settings = s.settings; M.windows = s.windows; M.layers = s.layers;
    M.curPhase = s.curPhase; M.curLay = s.curLay; M.curObj = s.curObj; M.curPri = s.curPri;
    M.drawPri = -1;
    M.undo.pop_back();
    shown("Undo");
    return 1;
}

// The set colour: "<index> <red> <green> <blue> <alpha>"; index 0 is by phase, -1 the RGB given.
API int CadGetSetColourEx(int *index, int *r, int *g, int *b, int *a) {
    std::istringstream in(setting("colour", "1 0 0 0 255"));
    *index = 1; *r = *g = *b = 0; *a = 255;
    in >> *index >> *r >> *g >> *b >> *a;
    return 1;
}

API int CadGetPrefColourEx(int index, int *r, int *g, int *b, int *a);  // prefs.cpp

static int restyle(const char *type, const std::string &style, int colour) {
    int n = 0;
    for (auto &t : selection())
        if (Prim *p = primAt(t.l, t.o, t.p)) {
            if (!type) p->colour = colour;
            else if (p->type == type) p->style = style;
            else continue;
            n++;
        }
    return n;
}

API int CadSetColourEx(int index, int r, int g, int b, int a) {
    setSetting("colour", std::to_string(index) + " " + std::to_string(r) + " " + std::to_string(g) + " " +
                             std::to_string(b) + " " + std::to_string(a));
    if (int n = restyle(nullptr, "", index)) shown("Colour %d given to %d primitive(s)", index, n);
    return 1;
}

API int CadSetLineStyle(const char *s) {
    setSetting("linestyle", s ? s : "");
    if (int n = restyle("LINE", s ? s : "", 0)) shown("Line style %s given to %d line(s)", s, n);
    return 1;
}

API int CadSetCharStyle(const char *s) {
    setSetting("charstyle", s ? s : "");
    if (int n = restyle("TEXT", s ? s : "", 0)) shown("Char style %s given to %d text(s)", s, n);
    return 1;
}

API int CadGetSetLineStyleF(char *buf, int max) { return putb(buf, max, setting("linestyle", "SOLID")); }
API int CadGetSetCharStyleF(char *buf, int max) { return putb(buf, max, setting("charstyle", "STD")); }

// The set colour and style become the current primitive's.
API int CadResetPrim() {
    Prim *p = curPrim();
    if (!p) return fail(1023, "No current primitive");
    int r, g, b, a;
    CadGetPrefColourEx(p->colour, &r, &g, &b, &a);
    setSetting("colour", std::to_string(p->colour) + " " + std::to_string(r) + " " + std::to_string(g) + " " +
                             std::to_string(b) + " " + std::to_string(a));
    setSetting(p->type == "TEXT" ? "charstyle" : "linestyle", p->style);
    return 1;
}

// The primitive moves (or, with copy, is copied) to the current object.
API int CadPrimitiveGet(int llink, int olink, int plink, int copy) {
    Prim *p = primAt(llink, olink, plink);
    Obj *to = curObject();
    if (!p) return fail(1026, "Invalid primitive link");
    if (!to) return fail(1024, "No current object");
    Prim moved = *p;
    if (copy) moved.link = newPrimLink();
    else erasePrim(llink, olink, plink);
    to->prims.push_back(moved);
    shown("Primitive %d %s to object %s", moved.link, copy ? "copied" : "moved", to->name.c_str());
    return 1;
}

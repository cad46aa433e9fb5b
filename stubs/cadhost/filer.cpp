// Stand-in for the CAD host's file-access library mgdsfiler10 (not the host itself): reads a
// project database (.CPD) and window files (.WND) in the stand-in's plain text formats (see
// README) and walks them through query handles. CF never records errors: a call that fails
// returns its failure value, and the wrapper raises message 214.
#include <cctype>
#include <cstdio>
#include <fstream>
#include <map>
#include <sstream>
#include <string>
#include <strings.h>
#include <vector>

#define API extern "C" __attribute__((visibility("default")))

namespace {

struct PrjLayer {
    int link = 0;
    std::string name, label, folder;
    bool owned = false;
    std::vector<std::pair<std::string, std::string>> mnems;
};

struct Alias {
    int kind = 0;  // AliasName: Layer 1, Window 2
    std::string name, path;
};

struct Db {
    std::string dir;
    std::vector<PrjLayer> layers;
    std::vector<Alias> aliases;
};

// A query over a database's layers (or links) or its aliases; pos is the current record.
struct Query {
    std::vector<PrjLayer> layers;
    std::vector<Alias> aliases;
    size_t pos = 0;
    size_t size() const { return layers.size() + aliases.size(); }
};

struct Wnd {
    std::vector<std::pair<int, std::string>> phases;  // (layer link, label)
    size_t pos = 0;
};

std::map<int, Db> dbs;
std::map<int, Query> queries;
std::map<int, Wnd> wnds;
std::vector<int> prjFound;  // FindFirstPrjLayer's matches not yet returned

const char *kinds[] = {"", "layer", "window"};

template <class T> int addHandle(std::map<int, T> &table, const T &item) {
    int id = 0;
    while (table.count(id)) id++;
    table[id] = item;
    return id;
}

// The host takes "\" paths: they are read here with "/".
std::string slashes(std::string p) {
    for (char &c : p)
        if (c == '\\') c = '/';
    return p;
}

bool isAbsolute(const std::string &p) { return (!p.empty() && p[0] == '/') || (p.size() > 1 && p[1] == ':'); }

// A relative path without its leading "./".
std::string plain(const std::string &p) {
    std::string s = slashes(p);
    while (s.compare(0, 2, "./") == 0) s.erase(0, 2);
    return s == "." ? "" : s;
}

bool glob(const char *p, const char *s) {
    if (!*p) return !*s;
    if (*p == '*') return glob(p + 1, s) || (*s && glob(p, s + 1));
    return *s && (*p == '?' || toupper(*p) == toupper(*s)) && glob(p + 1, s + 1);
}

// NULL or "" takes all.
bool matches(const char *filter, const std::string &s) { return !filter || !*filter || glob(filter, s.c_str()); }

// max characters and the closing 0.
int put(char *buf, int max, const std::string &s) { return buf && max >= 0 && snprintf(buf, max + 1, "%s", s.c_str()) >= 0; }

std::string rest(std::istringstream &in) {
    std::string r;
    std::getline(in, r);
    size_t b = r.find_first_not_of(" \t");
    return b == std::string::npos ? "" : r.substr(b);
}

bool readDb(const char *file, Db &db) {
    if (!file) return false;
    std::string path = slashes(file);
    std::ifstream f(path);
    if (!f) return false;
    size_t cut = path.rfind('/');
    db.dir = cut == std::string::npos ? "." : path.substr(0, cut);
    std::string line, key;
    PrjLayer *lay = nullptr;
    Alias *al = nullptr;
    while (std::getline(f, line)) {
        if (!line.empty() && line.back() == '\r') line.pop_back();
        std::istringstream in(line);
        if (!(in >> key) || key[0] == '#') continue;
        if (key == "layer") {
            db.layers.push_back(PrjLayer());
            lay = &db.layers.back();
            al = nullptr;
            in >> lay->link;
            lay->name = rest(in);
        } else if (key == "alias") {
            db.aliases.push_back(Alias());
            al = &db.aliases.back();
            lay = nullptr;
            std::string kind;
            in >> kind;
            for (int k = 1; k <= 2; k++)
                if (kind == kinds[k]) al->kind = k;
            al->name = rest(in);
        } else if (key == "label" && lay) lay->label = rest(in);
        else if (key == "folder" && lay) lay->folder = rest(in);
        else if (key == "owned" && lay) lay->owned = rest(in) == "1";
        else if (key == "mnem" && lay) { std::string k; in >> k; lay->mnems.push_back({k, rest(in)}); }
        else if (key == "path" && al) al->path = rest(in);
    }
    return true;
}

const PrjLayer *byLink(const std::vector<PrjLayer> &layers, int link) {
    for (auto &l : layers)
        if (l.link == link) return &l;
    return nullptr;
}

// The layer alias whose folder holds the layer's folder (the longest such path), or "".
std::string aliasOf(const Db &db, const PrjLayer &l) {
    std::string folder = plain(l.folder), best;
    size_t len = 0;
    for (auto &a : db.aliases) {
        std::string p = plain(a.path);
        bool holds = p.empty() || folder == p || folder.compare(0, p.size() + 1, p + "/") == 0;
        if (a.kind == 1 && holds && (best.empty() || p.size() > len)) { best = a.name; len = p.size(); }
    }
    return best;
}

Query *query(int id) {
    auto it = queries.find(id);
    return it == queries.end() ? nullptr : &it->second;
}

const PrjLayer *curLayer(int q) {
    Query *qu = query(q);
    return qu && qu->pos < qu->layers.size() ? &qu->layers[qu->pos] : nullptr;
}

const Alias *curAlias(int q) {
    Query *qu = query(q);
    return qu && qu->pos < qu->aliases.size() ? &qu->aliases[qu->pos] : nullptr;
}

int phase(int id, int *llink, char *buf, int max, bool first) {
    *llink = 0;
    auto it = wnds.find(id);
    if (it == wnds.end()) return 0;
    Wnd &w = it->second;
    w.pos = first ? 0 : w.pos + 1;
    if (w.pos >= w.phases.size()) {
        w.pos = w.phases.size();
        put(buf, max, "");
        return 0;
    }
    *llink = w.phases[w.pos].first;
    return put(buf, max, w.phases[w.pos].second);
}

int move(int q, bool first, bool last) {
    Query *qu = query(q);
    if (!qu) return 0;
    size_t n = qu->size();
    qu->pos = first ? 0 : last ? (n ? n - 1 : 0) : qu->pos < n ? qu->pos + 1 : n;
    return qu->pos < n;
}

}  // namespace

API int CFInitialise() { return 1; }
API int CFShutdown() {
    dbs.clear();
    queries.clear();
    wnds.clear();
    prjFound.clear();
    return 1;
}

API int CFDBOpen(const char *file) {
    Db db;
    return readDb(file, db) ? addHandle(dbs, db) : -1;
}
API int CFDBClose(int dbid) { return (int)dbs.erase(dbid); }

API int CFDBAliasDerefF(int dbid, const char *name, int kind, int *expandable, char *buf, int max) {
    *expandable = 0;
    auto it = dbs.find(dbid);
    if (it == dbs.end() || !name) return 0;
    for (auto &a : it->second.aliases)
        if (a.kind == kind && strcasecmp(name, a.name.c_str()) == 0) {
            // A relative path is expanded against the database's folder (DBMakeAbsolute).
            *expandable = !isAbsolute(slashes(a.path));
            return put(buf, max, a.path);
        }
    return 0;
}

API int CFDBMakeAbsoluteF(int dbid, const char *file, char *buf, int max) {
    auto it = dbs.find(dbid);
    if (it == dbs.end() || !file) return 0;
    std::string p = slashes(file);
    if (isAbsolute(p)) return put(buf, max, p);
    p = plain(p);
    return put(buf, max, p.empty() ? it->second.dir : it->second.dir + "/" + p);
}

// FindFirstPrjLayer gives the first layer of the project named layName with a mnemonic mnem of
// value mnemval, FindNextPrjLayer each next one, then 0.
API int CFFindNextPrjLayer() {
    if (prjFound.empty()) return 0;
    int link = prjFound.front();
    prjFound.erase(prjFound.begin());
    return link;
}
API int CFFindFirstPrjLayer(const char *dbName, const char *layName, const char *mnem, const char *mnemval) {
    prjFound.clear();
    Db db;
    if (!readDb(dbName, db)) return -1;
    for (auto &l : db.layers) {
        bool has = !mnem || !*mnem;
        for (auto &m : l.mnems)
            has = has || (matches(mnem, m.first) && matches(mnemval, m.second));
        if (has && matches(layName, l.name)) prjFound.push_back(l.link);
    }
    return CFFindNextPrjLayer();
}

API int CFGetLayerNameFromLinkF(const char *dbName, int llink, char *buf, int max) {
    Db db;
    const PrjLayer *l = readDb(dbName, db) ? byLink(db.layers, llink) : nullptr;
    return l ? put(buf, max, l->name) : 0;
}
API int CFGetLayerLabelFromLinkF(const char *dbName, int llink, char *buf, int max) {
    Db db;
    const PrjLayer *l = readDb(dbName, db) ? byLink(db.layers, llink) : nullptr;
    return l ? put(buf, max, l->label) : 0;
}
API int CFIsLayerOwned(const char *dbName, int llink) {
    Db db;
    const PrjLayer *l = readDb(dbName, db) ? byLink(db.layers, llink) : nullptr;
    return l ? l->owned : -1;
}

API int CFOpenWndFile(const char *file) {
    std::ifstream f(slashes(file ? file : ""));
    if (!f) return -1;
    Wnd w;
    std::string line, key;
    while (std::getline(f, line)) {
        if (!line.empty() && line.back() == '\r') line.pop_back();
        std::istringstream in(line);
        int link = 0;
        if (in >> key && key == "phase" && in >> link) w.phases.push_back({link, rest(in)});
    }
    return addHandle(wnds, w);
}
API int CFCloseWndFile(int id) { return (int)wnds.erase(id); }
API int CFGetWndPhaseFirstF(int id, int *llink, char *buf, int max) { return phase(id, llink, buf, max, true); }
API int CFGetWndPhaseNextF(int id, int *llink, char *buf, int max) { return phase(id, llink, buf, max, false); }

// Queries: a new one stands on its first record; moving past the end leaves no current record.
API int CFQLayerOpen(int dbid, int, const char *layFilter, const char *aliasFilter) {
    auto it = dbs.find(dbid);
    if (it == dbs.end()) return -1;
    Query q;
    for (auto &l : it->second.layers)
        if (matches(layFilter, l.name) && matches(aliasFilter, aliasOf(it->second, l))) q.layers.push_back(l);
    return addHandle(queries, q);
}
API int CFQLayerClose(int q) { return (int)queries.erase(q); }
API int CFQLayerHasCurrentRecord(int q) { return curLayer(q) != nullptr; }
API int CFQLayerMoveFirst(int q) { return move(q, true, false); }
API int CFQLayerMoveNext(int q) { return move(q, false, false); }
API int CFQLayerGetLinkNumber(int q, int *link) {
    const PrjLayer *l = curLayer(q);
    *link = l ? l->link : 0;
    return l != nullptr;
}
API int CFQLayerGetFolderF(int q, char *buf, int max) {
    const PrjLayer *l = curLayer(q);
    return l ? put(buf, max, l->folder) : 0;
}

API int CFQLinkOpen(int dbid, int) {
    auto it = dbs.find(dbid);
    if (it == dbs.end()) return -1;
    Query q;
    q.layers = it->second.layers;
    return addHandle(queries, q);
}
API int CFQLinkClose(int q) { return (int)queries.erase(q); }
API int CFQLinkGetFolderF(int q, int link, char *buf, int max) {
    Query *qu = query(q);
    const PrjLayer *l = qu ? byLink(qu->layers, link) : nullptr;
    return l ? put(buf, max, l->folder) : 0;
}

API int CFQAliasOpen(int dbid, int, const char *filter, int kind) {
    auto it = dbs.find(dbid);
    if (it == dbs.end()) return -1;
    Query q;
    for (auto &a : it->second.aliases)
        if (a.kind == kind && matches(filter, a.name)) q.aliases.push_back(a);
    return addHandle(queries, q);
}
API int CFQAliasClose(int q) { return (int)queries.erase(q); }
API int CFQAliasHasCurrentRecord(int q) { return curAlias(q) != nullptr; }
API int CFQAliasMoveFirst(int q) { return move(q, true, false); }
API int CFQAliasMoveLast(int q) { return move(q, false, true); }
API int CFQAliasMoveNext(int q) { return move(q, false, false); }
API int CFQAliasGetNameF(int q, char *buf, int max) {
    const Alias *a = curAlias(q);
    return a ? put(buf, max, a->name) : 0;
}
API int CFQAliasGetPathF(int q, char *buf, int max) {
    const Alias *a = curAlias(q);
    return a ? put(buf, max, a->path) : 0;
}

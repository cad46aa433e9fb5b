// Stand-in for the CAD host program (not the host itself): the one running session (id 1),
// the conversation with it, and its prompt bar (Echo and Prompt print to standard output).
#include "cadhost.h"

#include <cstdio>
#include <cstdlib>

API int CadConvStartEx(int session, int refMode, int timeout) {
    (void)refMode; (void)timeout;
    if ((session != 0 && session != 1) || setting("sessions", "1") == "0") return 0;  // Conv.Ret.Fail: no such session
    return ++M.conversations == 1 ? 1 : 2;       // OK, then RefCount
}

API int CadConvStop() {
    if (M.conversations == 0) return fail(200, "No conversation");
    M.conversations--;
    return 1;
}

API int CadGetSessionCount() { return atoi(setting("sessions", "1").c_str()); }

API int CadGetSessionIDs(int *ids, int max) {
    if (max < 1) return 0;
    ids[0] = 1;
    return 1;
}

API int CadEcho(const char *s) { printf("Echo: %s\n", s ? s : ""); fflush(stdout); return 1; }
API int CadPrompt(const char *s) { printf("Prompt: %s\n", s ? s : ""); fflush(stdout); return 1; }

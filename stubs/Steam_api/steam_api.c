/* Stand-in for the Steam client's Steam_api.dll, exporting the entry points that steam_api.vb
 * binds, for a Steam client that is not running: SteamAPI_Init and SteamAPI_Shutdown set and clear
 * the state that isInitialized reports, nothing restarts through Steam, and there is no Steam ID.
 * Built as libSteam_api.so, which answers DllImport("Steam_api.dll"). */
#include <string.h>

static int initialized;

/* GetSteamID's Object result is marshalled as a VARIANT; an empty one (VT_EMPTY) is Nothing. */
typedef struct { unsigned short vt, reserved[3]; long long value; } VARIANT;

VARIANT GetSteamID(void)
{
    VARIANT none;
    memset(&none, 0, sizeof none);
    return none;
}

void SteamAPI_Init(void) { initialized = 1; }
void SteamAPI_Shutdown(void) { initialized = 0; }
int SteamAPI_IsSteamRunning(void) { return 0; }
int RestartAppIfNecessary(void) { return 0; }
int restartIfNecessary(unsigned int appid) { return 0; }
void runCallbacks(void) {}
int isInitialized(void) { return initialized; }
int CSteamAPIContext(void) { return initialized; }

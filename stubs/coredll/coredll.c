/* Stand-in for Windows CE's coredll.dll: only the functions PocketTerminal calls. There is no
 * soft keyboard or display driver here, so each call succeeds and writes one line to standard
 * error naming the call and its argument. */
#include <stdio.h>

#define SETPOWERMANAGEMENT 6147

/* VIDEO_POWER_MANAGEMENT, as the display driver's power escape takes it. */
struct video_power_management {
    unsigned int Length;
    unsigned int DPMSVersion;
    unsigned int PowerState;
};

int SipShowIM(int dwFlag)
{
    fprintf(stderr, "coredll: SipShowIM(%d): soft keyboard %s\n", dwFlag, dwFlag ? "shown" : "hidden");
    return 1;
}

void *GetDC(void *hWnd)
{
    fprintf(stderr, "coredll: GetDC(%p)\n", hWnd);
    return (void *)1;
}

int ReleaseDC(void *hWnd, void *hDC)
{
    fprintf(stderr, "coredll: ReleaseDC(%p)\n", hDC);
    return 1;
}

int ExtEscape(void *hDC, int nEscape, int cbInput, const char *lpszInData, int cbOutput, char *lpszOutData)
{
    const struct video_power_management *vpm = (const void *)lpszInData;
    if (nEscape == SETPOWERMANAGEMENT && cbInput >= (int)sizeof *vpm)
        fprintf(stderr, "coredll: ExtEscape(SETPOWERMANAGEMENT, PowerState=%u): display %s\n",
                vpm->PowerState, vpm->PowerState == 1 ? "on" : "off");
    else
        fprintf(stderr, "coredll: ExtEscape(%d)\n", nEscape);
    return 1;
}

/* Stand-in for the Windows DLL user32 (not to be had here), keybd_event only: on Print Screen
   key-down it puts a picture of the whole screen on the clipboard, as Windows does, through
   ImageMagick's import and xclip. The build puts it in the program's folder as libuser32.so. */
#include <stdlib.h>

#define VK_SNAPSHOT 0x2C
#define KEYEVENTF_KEYUP 2

void keybd_event(unsigned char bVk, unsigned char bScan, int dwFlags, int dwExtraInfo)
{
    if (bVk == VK_SNAPSHOT && !(dwFlags & KEYEVENTF_KEYUP))
        system("import -window root png:- | xclip -selection clipboard -t image/png -i >/dev/null 2>&1");
}

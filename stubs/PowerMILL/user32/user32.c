/* Stand-in for the Windows user32.dll (not the real library), as libuser32.so for Mono's
 * P/Invoke. SetParent(child, parent) records the request in the process environment as
 * USER32_SETPARENT_<parent> = <child> (decimal handles), so the host stand-in finds the plug-in's
 * control (Control.FromHandle) and docks it in the pane or tab it made. The environment is shared
 * by every copy of this library loaded in the process. Other parts add functions in their own
 * .c file in this folder. */
#include <stdio.h>
#include <stdlib.h>
#include <stdint.h>

static void *set_parent(void *child, void *parent)
{
    char name[64], value[32];
    snprintf(name, sizeof name, "USER32_SETPARENT_%lld", (long long)(intptr_t)parent);
    snprintf(value, sizeof value, "%lld", (long long)(intptr_t)child);
    setenv(name, value, 1);
    return NULL;
}

void *SetParent(void *child, void *parent) { return set_parent(child, parent); }
void *SetParentA(void *child, void *parent) { return set_parent(child, parent); }
void *SetParentW(void *child, void *parent) { return set_parent(child, parent); }

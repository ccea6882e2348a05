/* Stand-in for Windows' dwmapi, for Mono on Linux: desktop composition is said to be on and the
   frame extension succeeds (nothing is drawn), so the window-frame option's code runs. Mono loads
   it as libdwmapi.so; build it with `make -C stubs`. */
int DwmIsCompositionEnabled(int *enabled)
{
    *enabled = 1;
    return 0;
}

int DwmExtendFrameIntoClientArea(void *window, const void *margins)
{
    return 0;
}

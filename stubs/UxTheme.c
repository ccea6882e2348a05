/* Stand-in for Windows' UxTheme, for Mono on Linux: SetWindowThemeAttribute succeeds and changes
   nothing. Mono loads it as libUxTheme.so; build it with `make -C stubs`. */
int SetWindowThemeAttribute(void *window, int type, const void *attributes, unsigned size)
{
    return 0;
}

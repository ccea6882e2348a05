/* Stand-in for Windows' user32, for Mono on Linux: DestroyIcon frees an icon that the shell32
   stand-in made, a libgdiplus image. Mono loads it as libuser32.so; build it with
   `make -C stubs`. */
int GdipDisposeImage(void *image);

int DestroyIcon(void *icon)
{
    return GdipDisposeImage(icon) == 0;
}

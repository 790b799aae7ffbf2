/* user32 functions of the robot plug-in (005). DestroyIcon(icon) releases the icon that
 * Bitmap.GetHicon made for the drag cursor of the Robot Program pane. Under Mono that handle is
 * made by Mono's own System.Drawing, so nothing is freed here; success (TRUE) is returned. */
int DestroyIcon(void *icon) { (void)icon; return 1; }

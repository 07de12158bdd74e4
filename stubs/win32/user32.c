/* Stand-in for user32.dll, which is not to be had here: SetWindowPos, the one call TorriVio
 * declares from it. No window manager is rebuilt; the call reports success. */
int SetWindowPos(int hwnd, int hWndInsertAfter, int x, int y, int cx, int cy, int wFlags)
{
	return 1;
}

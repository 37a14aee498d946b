/* Stand-in for the Windows user32 call LockWindowUpdate that DUT's frmMain declares: there
 * is no window manager lock under Mono, so it draws nothing and reports success. Built as
 * libuser32.so so that Mono finds it for Lib "user32". */
int LockWindowUpdate(void *hwndLock)
{
    (void)hwndLock;
    return 1;
}

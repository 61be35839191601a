/* Stand-in for the ole32.dll function that mBrowseFolder calls; Windows DLLs can't be had here.
 * The shell32 stand-in hands back an ID list that is a token and holds no memory, so freeing it
 * has nothing to release. */
void CoTaskMemFree(int pv)
{
    (void)pv;
}

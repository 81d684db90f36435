/* Stand-in for the Windows shell's shell32.dll (mapped by the dllmap in 002_SyteVel/src/app.config).
 * Only SHChangeNotify, which MainFrame.CreateFileAssociation calls after it writes the .op3
 * association so that the shell reloads its associations; there is no Windows shell here to tell. */
void SHChangeNotify(int wEventId, unsigned int uFlags, const void *dwItem1, const void *dwItem2)
{
}

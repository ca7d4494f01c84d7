using System.Drawing;

namespace RecentFileList
{
    /// <summary>
    /// Gives the icon shown beside a recent entry. There is no shell icon store here, so every file
    /// type gets the plain application icon, small (16x16) or large (32x32).
    /// </summary>
    public static class FileIconLoader
    {
        public static Icon GetFileIcon(string fileName, bool largeIcon)
        {
            int size = largeIcon ? 32 : 16;
            return new Icon(SystemIcons.Application, size, size);
        }
    }
}

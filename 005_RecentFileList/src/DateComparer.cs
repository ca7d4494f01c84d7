using System.Collections.Generic;
using System.IO;

namespace RecentFileList
{
    /// <summary>
    /// Orders the Recent folder's entries newest first, so the first ten kept are the ten newest.
    /// </summary>
    public class DateComparer : IComparer<FileInfo>
    {
        public int Compare(FileInfo x, FileInfo y)
        {
            return y.LastWriteTime.CompareTo(x.LastWriteTime);
        }
    }
}

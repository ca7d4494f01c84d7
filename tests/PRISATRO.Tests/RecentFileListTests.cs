/*
 * Checks that DateComparer, used with Array.Sort on FileInfo objects, orders files by last write
 * time with the newest first.
 */
using System;
using System.IO;
using System.Linq;
using NUnit.Framework;
using RecentFileList;

namespace PRISATRO.Tests
{
    [TestFixture]
    public class RecentFileListTests
    {
        [Test]
        public void DateComparerPutsTheNewestFirst()
        {
            string folder = Path.Combine(StandIns.Data, "recent");
            Directory.CreateDirectory(folder);
            var names = new[] { "old.txt.lnk", "newest.doc.lnk", "middle.xls.lnk" };
            var times = new[] { new DateTime(2020, 1, 1), new DateTime(2026, 1, 1), new DateTime(2023, 1, 1) };
            for (int i = 0; i < names.Length; i++)
            {
                File.WriteAllText(Path.Combine(folder, names[i]), "");
                // The time is set after the write, which would otherwise stamp each file with now.
                // Name order (middle, newest, old) differs from the expected order, so a sort by
                // name would fail.
                File.SetLastWriteTime(Path.Combine(folder, names[i]), times[i]);
            }
            FileInfo[] files = new DirectoryInfo(folder).GetFiles();
            Array.Sort(files, new DateComparer());
            CollectionAssert.AreEqual(new[] { "newest.doc.lnk", "middle.xls.lnk", "old.txt.lnk" }, files.Select(f => f.Name).ToArray());
        }
    }
}

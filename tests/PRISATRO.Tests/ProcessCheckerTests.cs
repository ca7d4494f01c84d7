using System.Diagnostics;
using System.IO;
using System.Threading;
using NUnit.Framework;

namespace PRISATRO.Tests
{
    [TestFixture]
    public class ProcessCheckerTests
    {
        [Test]
        public void OnlyTheFirstCopyOfAProgramRuns()
        {
            Assert.IsTrue(FBNewsFeed.ProcessChecker.IsOnlyProcess("PRISATRO Desktop Widget"));
            // A second process under this program's name.
            string copy = Path.Combine(StandIns.Data, Process.GetCurrentProcess().ProcessName);
            File.Copy("/bin/sleep", copy, true);
            using (Process other = Process.Start(copy, "30"))
            {
                Thread.Sleep(300); // until it runs under its name
                try
                {
                    Assert.IsFalse(FBNewsFeed.ProcessChecker.IsOnlyProcess("PRISATRO Desktop Widget"));
                }
                finally
                {
                    other.Kill();
                }
            }
        }
    }
}

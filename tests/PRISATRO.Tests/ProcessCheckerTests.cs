using System;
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
            // A second copy under Mono: any program that waits, under this program's name.
            string copy = Path.Combine(StandIns.Data, Process.GetCurrentProcess().ProcessName + ".exe");
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StandInServer.exe"), copy, true);
            // The copy listens on port 8699, apart from the 8643 the other tests use, so both
            // servers can run at once; it then sleeps in Main until it is killed.
            using (Process other = Process.Start("mono", "\"" + copy + "\" --port 8699"))
            {
                Thread.Sleep(300); // until it runs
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

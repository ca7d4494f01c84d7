using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using NUnit.Framework;
using prjPRISATROPushMessage;
using prjWidgetManager;

namespace PRISATRO.Tests
{
    [TestFixture]
    public class PushMessageTests
    {
        static string ShownPage()
        {
            using (var form = new frmPushMessage())
            {
                form.Show();
                return Ui.Field<WebBrowser>(form, "wbPRISATROPushMessage").DocumentText;
            }
        }

        [Test]
        public void ShowsTheFeedTitleAndDescription()
        {
            // The escaped "&amp;" stays escaped in the page. The two characters backslash and n in
            // the description are expected to become a <br/> inside the list item.
            File.WriteAllText(StandIns.Push, "<PushMessage><Title>Office &amp; more</Title><Description>Line one\\nLine two</Description></PushMessage>");
            string page = ShownPage();
            StringAssert.Contains("Office &amp; more<br />", page);
            StringAssert.Contains("<li>Line one<br/>Line two</li>", page);
        }

        [Test]
        public void AnUnreachableFeedShowsTheErrorPageAndBadXmlItsError()
        {
            // The Title is never closed off by </PushMessage>, so the XML is malformed and the
            // page shows the parse error.
            File.WriteAllText(StandIns.Push, "<PushMessage><Title>Unclosed</Title>");
            StringAssert.Contains("<p>Error:", ShownPage());
            StandIns.Stop();
            try
            {
                // With the server stopped, the request fails and the page shows this load error.
                StringAssert.Contains("Error: Could not load resource URL", ShownPage());
            }
            finally
            {
                StandIns.Start(false);
            }
        }
    }

    [TestFixture]
    public class PushMessageCheckTests
    {
        /// <summary>
        /// The file sits in the build folder, which Program makes the working directory, so the
        /// menu uses this same file.
        /// </summary>
        static readonly string Settings = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WidgetManagerSettings.txt");

        /// <summary>Runs the menu's two-hourly check once; true when it showed the balloon.</summary>
        static bool Check(string lastUpdatedOn)
        {
            File.WriteAllText(StandIns.Push, "<PushMessage><Title>New office</Title><Description>Opens Monday</Description>" + lastUpdatedOn + "</PushMessage>");
            using (var menu = new frmPRISATRODesktopWidgetMenu())
            {
                menu.Show();
                Ui.Call(menu, "tmrCheckPushMessage_Tick", menu, EventArgs.Empty);
                // Balloons are matched by type name and by the feed's Title. Closing every balloon
                // afterwards keeps one test's balloon from being counted in the next.
                bool shown = Application.OpenForms.Cast<Form>().Any(f => f.GetType().Name == "BalloonWindow" && f.Text == "New office");
                foreach (Form balloon in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "BalloonWindow").ToList())
                    balloon.Close();
                return shown;
            }
        }

        [Test]
        public void ANewerFeedShowsTheBalloonAndRecordsTheCheck()
        {
            // The default DateTime text is read back by Convert.ToDateTime under the same culture.
            // Here 2026-06-01 is later than the recorded 2026-01-01, so the balloon shows.
            File.WriteAllText(Settings, "LAST_UPDATED_ON=" + new DateTime(2026, 1, 1));
            Assert.IsTrue(Check("<LastUpdatedOn>2026-06-01 10:00:00</LastUpdatedOn>"));
            DateTime recorded = Convert.ToDateTime(File.ReadAllText(Settings).Replace("LAST_UPDATED_ON=", ""));
            // The recorded value is the time of the check, not the feed's LastUpdatedOn, hence the
            // comparison with now within a minute.
            Assert.That(recorded, Is.EqualTo(DateTime.Now).Within(TimeSpan.FromMinutes(1)));
        }

        [Test]
        public void WithoutARecordedCheckTheBalloonShows()
        {
            File.Delete(Settings);
            // With no recorded check, even a 2020 feed shows the balloon, and the check creates
            // the settings file.
            Assert.IsTrue(Check("<LastUpdatedOn>2020-06-01 10:00:00</LastUpdatedOn>"));
            Assert.IsTrue(File.Exists(Settings));
        }

        [Test]
        public void AnOlderFeedShowsNoBalloon()
        {
            File.WriteAllText(Settings, "LAST_UPDATED_ON=" + new DateTime(2026, 1, 1));
            // 2025-06-01 is earlier than the recorded 2026-01-01, so no balloon opens.
            Assert.IsFalse(Check("<LastUpdatedOn>2025-06-01 10:00:00</LastUpdatedOn>"));
        }

        [Test]
        public void AFeedWithoutLastUpdatedOnWritesNothing()
        {
            File.Delete(Settings);
            // An empty argument leaves out the LastUpdatedOn element: no balloon, and no settings
            // file is made.
            Assert.IsFalse(Check(""));
            Assert.IsFalse(File.Exists(Settings));
        }
    }
}

using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using FBNewsFeed;
using NUnit.Framework;

namespace PRISATRO.Tests
{
    [TestFixture]
    public class FacebookTests
    {
        [TearDown]
        public void CloseAll()
        {
            foreach (Form form in Ui.OpenForms<frmNewsFeed>().Concat(Ui.OpenForms<frmFbLogin>()))
                form.Close();
            // RefreshLoadsTheFeedAgain and AnEmptyFeedShowsItsMessageAndCloses overwrite
            // StandIns.Feed. Copying the build's data/feed.json over it gives the next test the
            // original posts.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "feed.json"), StandIns.Feed, true);
        }

        static string Page(frmNewsFeed feed)
        {
            // The browser is a private field, so it is read by reflection; DocumentText is the
            // HTML the form put into it.
            return Ui.Field<WebBrowser>(feed, "wbNewsFeed").DocumentText;
        }

        /// <summary>Signs in through the login window; gives the newsfeed it opens, loaded.</summary>
        static frmNewsFeed SignIn()
        {
            new frmFbLogin().Show();
            Ui.WaitFor(() => Ui.OpenForms<frmNewsFeed>().Any());
            var feed = (frmNewsFeed)Ui.OpenForms<frmNewsFeed>().Single();
            // Waiting only for the form is not enough: this waits until the rendered feed markup
            // is in the page, so callers read a filled page.
            Ui.WaitFor(() => Page(feed).Contains("scrolldiv_content"));
            return feed;
        }

        static void Refresh(frmNewsFeed feed)
        {
            // OnClick is protected on Control, so Ui.Raise invokes it by reflection, as a click on
            // the refresh picture would.
            Ui.Raise(Ui.Field<PictureBox>(feed, "picRefresh"), "OnClick", EventArgs.Empty);
        }

        [Test]
        public void AGrantedSignInKeepsTheTokenAndOpensTheNewsfeed()
        {
            SignIn();
            StringAssert.IsMatch("^access_token=[0-9a-f]+&expires_in=0$", Configuration.accToken);
            // After a granted sign-in, the login form is expected to stay open but hidden.
            Assert.IsFalse(Ui.OpenForms<frmFbLogin>().Single().Visible);
        }

        [Test]
        public void ADeniedSignInShowsItAndCloses()
        {
            // With --fb-deny the dialog redirects back with error=access_denied instead of a
            // token.
            StandIns.Start(true);
            try
            {
                // Empties the renderer log, so the later TakeLog holds only what this sign-in
                // logged.
                StandIns.TakeLog();
                var login = new frmFbLogin();
                login.Show();
                Ui.WaitFor(() => login.IsDisposed);
                StringAssert.Contains("User denied the request", StandIns.TakeLog());
            }
            finally
            {
                StandIns.Start(false);
            }
        }

        [Test]
        public void AnUnreachableSignInShowsTheErrorAndCloses()
        {
            // With no server listening, loading the sign-in dialog fails.
            StandIns.Stop();
            try
            {
                using (var answers = new Dialogs())
                {
                    var login = new frmFbLogin();
                    login.Show();
                    Ui.WaitFor(() => login.IsDisposed);
                    // Exactly one message box is expected before the login form disposes itself;
                    // Dialogs clicked it away and kept its text.
                    Assert.AreEqual(1, answers.Messages.Count);
                }
            }
            finally
            {
                StandIns.Start(false);
            }
        }

        [Test]
        public void TheNewsfeedShowsEveryKindOfPost()
        {
            // The expected strings cover a post to another person's wall, a photo, a link and a
            // video from the default feed file, with their comment and like counts.
            string page = Page(SignIn());
            foreach (string shown in new[] {
                "Asha Patil > Ravi Kulkarni", "Happy birthday, Ravi!", "<p>Comments (3)&nbsp;&nbsp;Likes (5)</p>",
                "Meera Joshi", "Meera Joshi added a new photo.", "<a target='_blank' href='http://photos.example/1003_2002.jpg'>Trip to the hills</a>",
                "Karan Shah", "<a target='_blank' href='http://news.example/monsoon-report'>Monsoon report</a>", "The monsoon arrives early this year.", "<p>Comments (0)&nbsp;&nbsp;Likes (0)</p>",
                "Nisha Rao", "<a target='_blank' href='http://video.example/42.mp4'>Source of Video</a>", "A quick dal recipe.", "<p>Comments (4)&nbsp;&nbsp;Likes (7)</p>" })
                StringAssert.Contains(shown, page);
        }

        [Test]
        public void RefreshLoadsTheFeedAgain()
        {
            frmNewsFeed feed = SignIn();
            // A one-post feed in place of the default one; because the server reads the file per
            // request, the refresh must fetch this text.
            File.WriteAllText(StandIns.Feed, "{\"data\": [{\"id\": \"1_1\", \"from\": {\"name\": \"Asha Patil\", \"id\": \"1\"}, \"type\": \"status\", \"message\": \"Fresh news\", \"comments\": {\"count\": 0}}]}");
            Refresh(feed);
            StringAssert.Contains("Fresh news", Page(feed));
        }

        [Test]
        public void AnEmptyFeedShowsItsMessageAndCloses()
        {
            frmNewsFeed feed = SignIn();
            File.WriteAllText(StandIns.Feed, "{\"data\": []}");
            using (var answers = new Dialogs())
            {
                // With an empty data array, the form shows its message and disposes itself within
                // this call, so IsDisposed is already true on the next line.
                Refresh(feed);
                Assert.IsTrue(feed.IsDisposed);
                Assert.AreEqual("No feed has been found", answers.Messages.First());
            }
        }
    }
}

using System;
using System.IO;
using NUnit.Framework;

namespace PRISATRO.Tests
{
    /// <summary>
    /// The stand-in server on the port that App.config names, serving files that each test may
    /// rewrite, and the stand-in renderer's log.
    /// </summary>
    [SetUpFixture]
    public class StandIns
    {
        public static readonly string Data = Path.Combine(Path.GetTempPath(), "prisatro-tests-" + Guid.NewGuid().ToString("N"));
        public static string Push { get { return Path.Combine(Data, "push.xml"); } }
        public static string Weather { get { return Path.Combine(Data, "weather.xml"); } }
        public static string Feed { get { return Path.Combine(Data, "feed.json"); } }
        public static string Log { get { return Path.Combine(Data, "renderer.log"); } }
        static StandInServer.Server server;

        [OneTimeSetUp]
        public void Begin()
        {
            Directory.CreateDirectory(Data);
            foreach (string file in Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")))
                File.Copy(file, Path.Combine(Data, Path.GetFileName(file)));
            Environment.SetEnvironmentVariable("MONO_WEBKIT_LOG", Log);
            Start(false);
        }

        [OneTimeTearDown]
        public void End()
        {
            server.Stop();
        }

        public static void Start(bool denySignIn)
        {
            // The running server is closed first, freeing the port before the new listener binds
            // it.
            if (server != null)
                server.Stop();
            var config = new FBNewsFeed.Configuration();
            config.LoadINI();
            // The app id comes from the newsfeed program's own settings, so the server's client_id
            // check matches what the sign-in form sends.
            string appId = config.Records["APIKey"];
            // When sign-in is granted, the last argument is an empty string, which the server
            // stores as an option named "" rather than --fb-deny.
            server = new StandInServer.Server(new[] { "--port", "8643", "--push", Push, "--weather", Weather, "--fb-app", appId, "--fb-feed", Feed, denySignIn ? "--fb-deny" : "" });
            server.Start();
        }

        public static void Stop()
        {
            server.Stop();
            // Clearing the field lets a later Start skip stopping a server that is already closed.
            server = null;
        }

        /// <summary>What the renderer logged since the last call.</summary>
        public static string TakeLog()
        {
            // No log file yet means nothing was logged, so an empty string is returned.
            if (!File.Exists(Log))
                return "";
            string text = File.ReadAllText(Log);
            File.Delete(Log);
            return text;
        }
    }
}

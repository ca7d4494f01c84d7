using System.IO;
using System.Linq;
using System.Windows.Forms;
using NUnit.Framework;
using prjPRISATROWeatherReport;

namespace PRISATRO.Tests
{
    [TestFixture]
    public class WeatherReportTests
    {
        static string[] Shown()
        {
            using (var form = new frmWeatherReport())
            {
                form.Show();
                return new[] { "lblLocation", "lblTemperature", "lblCondition" }.Select(name => Ui.Field<Label>(form, name).Text).ToArray();
            }
        }

        [Test]
        public void ShowsThePlaceTemperatureAndCondition()
        {
            File.WriteAllText(StandIns.Weather, "<WeatherReport><Location>Pune</Location><Temperature>24 °C</Temperature><Condition>Sunny</Condition></WeatherReport>");
            CollectionAssert.AreEqual(new[] { "Pune", "24 °C", "Sunny" }, Shown());
        }

        [Test]
        public void AnUnreachableReportShowsTheError()
        {
            StandIns.Stop();
            try
            {
                StringAssert.StartsWith("Error: ", Shown()[0]);
            }
            finally
            {
                // Restarted in its granting mode, so later tests find the server running.
                StandIns.Start(false);
            }
        }
    }
}

/*
 * Tests the widget menu form: where it docks, that each panel row opens its tool form and hides
 * the menu, the close glyph with the tray icon, and Exit. Each test gets a fresh menu and a
 * Dialogs helper, and the teardown disposes every open form, including the tools the rows opened.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using NUnit.Framework;
using prjWidgetManager;

namespace PRISATRO.Tests
{
    [TestFixture]
    public class WidgetMenuTests
    {
        frmPRISATRODesktopWidgetMenu menu;
        Dialogs answers;

        [SetUp]
        public void Open()
        {
            answers = new Dialogs();
            menu = new frmPRISATRODesktopWidgetMenu();
            menu.Show();
        }

        [TearDown]
        public void CloseAll()
        {
            foreach (Form form in Application.OpenForms.Cast<Form>().ToList())
                form.Dispose();
            menu.Dispose();
            answers.Dispose();
        }

        [Test]
        public void LoadDocksTheMenuAtTheBottomRightOfTheWorkingArea()
        {
            Rectangle area = Screen.PrimaryScreen.WorkingArea;
            // The expected point uses the area's width and height, not its right and bottom edges.
            // For example, a 1280×1000 area and a 200×300 menu give 1080,700.
            Assert.AreEqual(new Point(area.Width - menu.Width, area.Height - menu.Height), menu.Location);
        }

        [TestCase("pnlRecent", "frmRecentFileList")]
        [TestCase("pnlPushMsg", "frmPushMsg")]
        [TestCase("pnlWeather", "frmWeatherReport")]
        [TestCase("pnlTaskMng", "frmTaskManager")]
        [TestCase("pnlFacebook", "frmFBFeed")]
        public void EachRowOpensItsToolAndAFreshOneAfterItClosed(string row, string tool)
        {
            Ui.Raise(Ui.Field<Panel>(menu, row), "OnClick", EventArgs.Empty);
            // The tool argument names the menu's private field that holds the tool form it opened.
            Form first = Ui.Field<Form>(menu, tool);
            Assert.IsTrue(first.Visible);
            Assert.IsFalse(menu.Visible);

            // Closing a form shown without a dialog loop disposes it, so the second click must
            // build a new form object rather than show the old one.
            first.Close();
            menu.Show();
            Ui.Raise(Ui.Field<Panel>(menu, row), "OnClick", EventArgs.Empty);
            Form second = Ui.Field<Form>(menu, tool);
            Assert.AreNotSame(first, second);
            Assert.IsTrue(second.Visible);
            Assert.IsFalse(menu.Visible);
        }

        [Test]
        public void TheCloseGlyphHidesTheMenuAndALeftClickOnTheTrayIconShowsIt()
        {
            // The press lands at client point 165,12, where the test expects the menu's close
            // glyph.
            Ui.Press(menu, 165, 12);
            Assert.IsFalse(menu.Visible);
            // A right click on the tray icon leaves the menu hidden; only the left click shows it.
            Ui.Call(menu, "nicoWidgetManager_MouseClick", menu, new MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0));
            Assert.IsFalse(menu.Visible);
            Ui.Call(menu, "nicoWidgetManager_MouseClick", menu, new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0));
            Assert.IsTrue(menu.Visible);
        }

        [Test]
        public void ExitEndsTheMessageLoop()
        {
            // This is the Windows Forms Timer, the only Timer among the usings, so it ticks inside
            // the loop that Application.Run starts.
            using (var exit = new Timer { Interval = 100 })
            {
                exit.Tick += delegate
                {
                    // Stopping first keeps a later tick from clicking Exit again.
                    exit.Stop();
                    Ui.Field<ToolStripMenuItem>(menu, "mnuExit").PerformClick();
                };
                exit.Start();
                // Run returns only when its loop ends, so reaching the assertion shows that Exit
                // ended it; otherwise the test never finishes.
                Application.Run(menu);
            }
            Assert.IsTrue(menu.IsDisposed);
        }
    }
}

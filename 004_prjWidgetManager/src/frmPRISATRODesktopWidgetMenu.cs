/*
 * Runs a borderless, always-on-top menu that sits in the bottom-right corner of the screen and is
 * reopened from a tray icon; each entry opens one of five child windows and then hides the menu.
 * Each child form is created once at load, and its Disposed event sets a matching flag, so the
 * matching Open method knows to build a new instance before showing it. A timer calls
 * CheckPushMessage, which reads a remote XML feed and shows a tray balloon when the feed's update
 * time is later than the last check time stored in a text file next to the executable. Clicking
 * that balloon, the menu entry or the panel all lead to OpenPushMsg.
 */
using FBNewsFeed;
using SolviNo;
using prjPRISATROPushMessage;
using prjPRISATROWeatherReport;
using RecentFileList;
using System;
using System.Drawing;
using System.IO;
using System.Net;
using System.Windows.Forms;
using System.Xml;

namespace prjWidgetManager
{
    public partial class frmPRISATRODesktopWidgetMenu : Form
    {
        /// <summary>
        /// Child windows that the menu owns; each is replaced with a new instance by its Open
        /// method once its Disposed flag below is set.
        /// </summary>
        private frmFbLogin frmFBFeed;
        private frmRecentList frmRecentFileList;
        private frmTaskManager frmTaskManager;
        private frmPushMessage frmPushMsg;
        private frmWeatherReport frmWeatherReport;
        /// <summary>
        /// Hit area in client coordinates, x 160 to 171 and y 8 to 19, near the top-right corner of
        /// the 175 by 201 client area; a mouse press inside it hides the menu.
        /// </summary>
        private Rectangle rctCloseImage = new Rectangle(160, 8, 12, 12);
        /// <summary>
        /// Each flag is set by the matching Disposed handler and cleared when its Open method
        /// builds a replacement form.
        /// </summary>
        private bool pIsFBFeedDisposed = false;
        private bool pIsRecentFileListDisposed = false;
        private bool pIsTaskManagerDisposed = false;
        private bool pIsPushMessageDisposed = false;
        private bool pIsWeatherReportDisposed = false;

        public frmPRISATRODesktopWidgetMenu()
        {
            InitializeComponent();
        }

        private void frmWidgetManager_Load(object sender, EventArgs e)
        {
            // The form has no border, so Width and Height equal the 175 by 201 client size; with a
            // 1920 by 1040 working area this places the menu at (1745, 839), flush against the
            // taskbar edge of the primary screen.
            Int32 intLeft = Screen.PrimaryScreen.WorkingArea.Width - Width;
            Int32 intTop = Screen.PrimaryScreen.WorkingArea.Height - Height;
            Location = new System.Drawing.Point(intLeft, intTop);

            try
            {
                // Each child form is built up front and gets its Disposed handler at once, so a
                // form closed before it was ever reopened is still flagged for rebuilding.
                frmRecentFileList = new frmRecentList();
                frmRecentFileList.Disposed += new EventHandler(frmRecentFileList_Dispose);
                frmPushMsg = new frmPushMessage();
                frmPushMsg.Disposed += new EventHandler(frmPushMsg_Dispose);
                frmWeatherReport = new frmWeatherReport();
                frmWeatherReport.Disposed += new EventHandler(frmWeatherReport_Dispose);
                frmTaskManager = new frmTaskManager();
                frmTaskManager.Disposed += new EventHandler(frmTaskManager_Dispose);
                frmFBFeed = new frmFbLogin();
                frmFBFeed.Disposed += new EventHandler(frmFBFeed_Dispose);
                nicoWidgetManager.BalloonTipClicked += new EventHandler(nicoWidgetManager_BalloonTipClicked);
            }
            catch (Exception ex)
            {
            }
        }

        private void mnuRecentDocs_Click(object sender, EventArgs e)
        {
            OpenRecentFileList();
        }

        private void mnuExit_Click(object sender, EventArgs e)
        {
            // The tray icon is disposed before the form closes so it leaves the notification area;
            // Application.Exit runs even if either step throws.
            try
            {
                nicoWidgetManager.Dispose();
                this.Close();
            }
            catch (Exception ex)
            {
            }
            Application.Exit();
        }

        private void mnuWeatherReport_Click(object sender, EventArgs e)
        {
            OpenWeatherReport();
        }

        private void mnuPushMessage_Click(object sender, EventArgs e)
        {
            OpenPushMsg();
        }

        private void mnuTaskManager_Click(object sender, EventArgs e)
        {
            OpenTaskManager();
        }

        private void mnuFacebook_Click(object sender, EventArgs e)
        {
            OpenFacebookNewsfeed();
        }

        /// <summary>
        /// The designer sets the interval to 7,200,000 ms, so the feed is checked every two hours,
        /// with the first check two hours after start.
        /// </summary>
        private void tmrCheckPushMessage_Tick(object sender, EventArgs e)
        {
            CheckPushMessage();
        }

        private void nicoWidgetManager_BalloonTipClicked(object sender, EventArgs e)
        {
            OpenPushMsg();
        }

        /// <summary>
        /// Only the left button shows the menu; a right click is left to the context menu strip
        /// attached to the tray icon.
        /// </summary>
        private void nicoWidgetManager_MouseClick(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left)
            {
                try
                {
                    this.Show();
                }
                catch (Exception ex)
                {
                }
            }
        }

        #region "Form dispose check"

        private void frmPushMsg_Dispose(object sender, EventArgs e)
        {
            pIsPushMessageDisposed = true;
        }

        private void frmWeatherReport_Dispose(object sender, EventArgs e)
        {
            pIsWeatherReportDisposed = true;
        }

        private void frmRecentFileList_Dispose(object sender, EventArgs e)
        {
            pIsRecentFileListDisposed = true;
        }

        private void frmTaskManager_Dispose(object sender, EventArgs e)
        {
            pIsTaskManagerDisposed = true;
        }

        private void frmFBFeed_Dispose(object sender, EventArgs e)
        {
            pIsFBFeedDisposed = true;
        }
        #endregion

        #region "Check Push Message"

        /// <summary>
        /// Fetches the feed only after CheckURL confirms it answers; a balloon appears when no
        /// last-check time is stored, or when the feed's LastUpdatedOn is later than that time, so
        /// the same update is not shown again after the next check. Any exception, including an
        /// unparsable date, ends the check without a balloon and without writing the settings file.
        /// </summary>
        private void CheckPushMessage()
        {
            try
            {
                string pStrPushMessageURI = PushMessageConfig.Default.PushMessageURI;
                if (CheckURL(pStrPushMessageURI))
                {
                    XmlTextReader txtReader = new XmlTextReader(pStrPushMessageURI);
                    // A null resolver keeps the reader from fetching external resources named by
                    // the document.
                    txtReader.XmlResolver = null;

                    string pStrPushContent = "";
                    string pStrPushLastUpdatedOn = "";
                    try
                    {
                        // Advances to the first node named Title; the following Read moves onto
                        // its text node, whose Value becomes the balloon text.
                        while (txtReader.Read())
                        {
                            if (txtReader.Name == "Title")
                            {
                                txtReader.Read();
                                pStrPushContent = txtReader.Value;
                                break;
                            }
                        }

                        // The reader only moves forward and continues from where the Title search
                        // stopped, so LastUpdatedOn is found only if it comes after Title in the
                        // document.
                        while (txtReader.Read())
                        {
                            if (txtReader.Name == "LastUpdatedOn")
                            {
                                txtReader.Read();
                                pStrPushLastUpdatedOn = txtReader.Value;
                                break;
                            }
                        }
                    }
                    finally
                    {
                        txtReader.Close();
                    }

                    // A feed with no Title text shows nothing and leaves the stored check time
                    // unchanged.
                    if (!string.IsNullOrEmpty(pStrPushContent))
                    {
                        // If LastUpdatedOn was not found, the empty string fails to convert and
                        // the outer catch ends the check here.
                        DateTime dtpPushURIUpdatedOn = System.Convert.ToDateTime(pStrPushLastUpdatedOn);
                        string pStrLastCheckedOn = ReadSettings();
                        // An empty string from ReadSettings means no earlier check was recorded,
                        // so the message is shown without comparing dates.
                        if (pStrLastCheckedOn.Trim() == "")
                        {
                            nicoWidgetManager.ShowBalloonTip(1000, "Latest at PRISATRO", pStrPushContent, ToolTipIcon.Info);
                        }
                        else
                        {
                            // The stored value was written with DateTime.Now.ToString() and is
                            // parsed back with the current culture, so both steps depend on the
                            // same culture settings.
                            DateTime dtpSettingsUpdatedOn = System.Convert.ToDateTime(pStrLastCheckedOn);
                            // CompareTo is positive only when the feed time is strictly later; for
                            // example a feed time one hour after the stored check time shows the
                            // balloon, while an equal or earlier one does not.
                            if (dtpPushURIUpdatedOn.CompareTo(dtpSettingsUpdatedOn) > 0)
                            {
                                //Latest Push message.
                                nicoWidgetManager.ShowBalloonTip(1000, "Latest at PRISATRO", pStrPushContent, ToolTipIcon.Info);
                            }
                        }
                        // Records the time of this check, not the feed's own time, so the next
                        // comparison is against when the user was last notified or checked.
                        WriteToSettings(System.DateTime.Now.ToString());
                    }
                }
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Returns true when a response arrives and its final address, after any redirects, differs
        /// case-insensitively from the fixed not-found page; a redirect to that page, or any
        /// request error, yields false.
        /// </summary>
        private bool CheckURL(string pStrURL)
        {
            try
            {
                WebResponse webResponse;
                WebRequest webRequest = WebRequest.Create(pStrURL);
                webResponse = webRequest.GetResponse();
                // ResponseUri stays readable after Close, so the stream is released before the
                // comparison.
                webResponse.Close();
                if (webResponse.ResponseUri.ToString().ToLower() == "http://intranet.example/PageNotFound.aspx?aspxerrorpath=/PushMesaage.aspx".ToLower())
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                return false;
            }
        }

        /// <summary>
        /// Overwrites the whole file with a single LAST_UPDATED_ON= line; write errors are
        /// swallowed, so the next check then compares against an older value or none.
        /// </summary>
        private void WriteToSettings(string pStrLastUpdatedOn)
        {
            try
            {
                string pathSetting = Path.GetDirectoryName(Application.ExecutablePath) + "\\WidgetManagerSettings.txt";
                string strContent = "LAST_UPDATED_ON=" + pStrLastUpdatedOn;
                System.IO.File.WriteAllText(pathSetting, strContent);
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Removes the key prefix and returns the rest as the date text; a missing or unreadable
        /// file returns an empty string, which CheckPushMessage treats as a first run.
        /// </summary>
        private string ReadSettings()
        {
            try
            {
                string pathSetting;
                string strContent = "";
                pathSetting = Path.GetDirectoryName(Application.ExecutablePath) + "\\WidgetManagerSettings.txt";
                strContent = System.IO.File.ReadAllText(pathSetting);
                strContent = strContent.Replace("LAST_UPDATED_ON=", "");
                return strContent;
            }
            catch (Exception ex)
            {
                return "";
            }
        }

        #endregion "Check Push Message"

        #region "Recent Files"

        private void pnlRecent_Click(object sender, EventArgs e)
        {
            OpenRecentFileList();
        }

        /// <summary>
        /// Rebuilds the form only when its flag is set, and must resubscribe the Disposed handler
        /// and clear the flag, or the next close of the new instance would go unnoticed and Show
        /// would act on a disposed form.
        /// </summary>
        private void OpenRecentFileList()
        {
            try
            {
                if (pIsRecentFileListDisposed == true)
                {
                    frmRecentFileList = new frmRecentList();
                    frmRecentFileList.Disposed += new EventHandler(frmRecentFileList_Dispose);
                    pIsRecentFileListDisposed = false;
                }

                frmRecentFileList.Show();
                // Restoring to Normal brings back a window the user had minimised before Focus is
                // requested.
                frmRecentFileList.WindowState = FormWindowState.Normal;
                frmRecentFileList.Focus();
                this.Hide();
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// The panel, label and picture all get the same colour because the label and picture cover
        /// most of the panel and share these handlers; the highlight matches the form's own
        /// background colour.
        /// </summary>
        private void pnlRecent_MouseOver(object sender, EventArgs e)
        {
            pnlRecent.BackColor = Color.FromArgb(10, 88, 169);
            lblRecent.BackColor = Color.FromArgb(10, 88, 169);
            picRecent.BackColor = Color.FromArgb(10, 88, 169);
        }

        /// <summary>
        /// Restores the LightGray set in the designer for all three controls.
        /// </summary>
        private void pnlRecent_MouseLeave(object sender, EventArgs e)
        {
            pnlRecent.BackColor = Color.LightGray;
            lblRecent.BackColor = Color.LightGray;
            picRecent.BackColor = Color.LightGray;
        }
        #endregion "Recent Files"

        #region "Push Message"

        private void pnlPushMsg_Click(object sender, EventArgs e)
        {
            OpenPushMsg();
        }

        /// <summary>
        /// Also reached from a click on the tray balloon, so the message window opens even while
        /// the menu itself is hidden.
        /// </summary>
        private void OpenPushMsg()
        {
            try
            {
                if (pIsPushMessageDisposed == true)
                {
                    frmPushMsg = new frmPushMessage();
                    frmPushMsg.Disposed += new EventHandler(frmPushMsg_Dispose);
                    pIsPushMessageDisposed = false;
                }

                frmPushMsg.Show();
                frmPushMsg.WindowState = FormWindowState.Normal;
                frmPushMsg.Focus();
                this.Hide();
            }
            catch (Exception ex)
            {
            }
        }

        private void pnlPushMsg_MouseOver(object sender, EventArgs e)
        {
            pnlPushMsg.BackColor = Color.FromArgb(10, 88, 169);
            lblPushMsg.BackColor = Color.FromArgb(10, 88, 169);
            picPushMsg.BackColor = Color.FromArgb(10, 88, 169);
        }

        private void pnlPushMsg_MouseLeave(object sender, EventArgs e)
        {
            pnlPushMsg.BackColor = Color.LightGray;
            lblPushMsg.BackColor = Color.LightGray;
            picPushMsg.BackColor = Color.LightGray;
        }

        #endregion "Push Message"

        #region "Weather Report"

        private void pnlWeather_Click(object sender, EventArgs e)
        {
            OpenWeatherReport();
        }

        /// <summary>
        /// Follows the same rebuild-if-disposed, show, restore, focus and hide-menu order as the
        /// other Open methods.
        /// </summary>
        private void OpenWeatherReport()
        {
            try
            {
                if (pIsWeatherReportDisposed == true)
                {
                    frmWeatherReport = new frmWeatherReport();
                    frmWeatherReport.Disposed += new EventHandler(frmWeatherReport_Dispose);
                    pIsWeatherReportDisposed = false;
                }
                frmWeatherReport.Show();
                frmWeatherReport.WindowState = FormWindowState.Normal;
                frmWeatherReport.Focus();
                this.Hide();
            }
            catch (Exception ex)
            {
            }
        }

        private void pnlWeather_MouseOver(object sender, EventArgs e)
        {
            pnlWeather.BackColor = Color.FromArgb(10, 88, 169);
            lblWeather.BackColor = Color.FromArgb(10, 88, 169);
            picWeather.BackColor = Color.FromArgb(10, 88, 169);
        }

        private void pnlWeather_MouseLeave(object sender, EventArgs e)
        {
            pnlWeather.BackColor = Color.LightGray;
            lblWeather.BackColor = Color.LightGray;
            picWeather.BackColor = Color.LightGray;
        }

        #endregion "Weather Report"

        #region "Task Manager"

        private void pnlTaskMng_Click(object sender, EventArgs e)
        {
            OpenTaskManager();
        }

        /// <summary>
        /// Same rebuild-if-disposed sequence, applied to the frmTaskManager field and its flag.
        /// </summary>
        private void OpenTaskManager()
        {
            try
            {
                if (pIsTaskManagerDisposed == true)
                {
                    frmTaskManager = new frmTaskManager();
                    frmTaskManager.Disposed += new EventHandler(frmTaskManager_Dispose);
                    pIsTaskManagerDisposed = false;
                }

                frmTaskManager.Show();
                frmTaskManager.WindowState = FormWindowState.Normal;
                frmTaskManager.Focus();
                this.Hide();
            }
            catch (Exception ex)
            {
            }
        }

        private void pnlTaskMng_MouseOver(object sender, EventArgs e)
        {
            pnlTaskMng.BackColor = Color.FromArgb(10, 88, 169);
            lblTaskMng.BackColor = Color.FromArgb(10, 88, 169);
            picTaskMng.BackColor = Color.FromArgb(10, 88, 169);
        }

        private void pnlTaskMng_MouseLeave(object sender, EventArgs e)
        {
            pnlTaskMng.BackColor = Color.LightGray;
            lblTaskMng.BackColor = Color.LightGray;
            picTaskMng.BackColor = Color.LightGray;
        }

        #endregion "Task Manager"

        #region "Facebook Newsfeed"

        private void pnlFacebook_Click(object sender, EventArgs e)
        {
            OpenFacebookNewsfeed();
        }

        /// <summary>
        /// Same rebuild-if-disposed sequence, applied to the frmFbLogin instance held in frmFBFeed.
        /// </summary>
        private void OpenFacebookNewsfeed()
        {
           
            try
            {
                if (pIsFBFeedDisposed == true)
                {
                    frmFBFeed = new frmFbLogin();
                    frmFBFeed.Disposed += new EventHandler(frmFBFeed_Dispose);
                    pIsFBFeedDisposed = false;
                }
                frmFBFeed.Show();
                frmFBFeed.WindowState = FormWindowState.Normal;
                frmFBFeed.Focus();
                this.Hide();
            }
            catch (Exception ex)
            {
            }
        }

        private void pnlFacebook_MouseOver(object sender, EventArgs e)
        {
            pnlFacebook.BackColor = Color.FromArgb(10, 88, 169);
            lblFacebook.BackColor = Color.FromArgb(10, 88, 169);
            picFacebook.BackColor = Color.FromArgb(10, 88, 169);
        }

        private void pnlFacebook_MouseLeave(object sender, EventArgs e)
        {
            pnlFacebook.BackColor = Color.LightGray;
            lblFacebook.BackColor = Color.LightGray;
            picFacebook.BackColor = Color.LightGray;
        }

        #endregion "Facebook Newsfeed"

        #region "Close Icon"

        /// <summary>
        /// The form has no border or close button, so this hit test on the form surface is the way
        /// to dismiss it; presses on the child panels do not reach this handler.
        /// </summary>
        private void frmWidgetManager_MouseDown(object sender, MouseEventArgs e)
        {
            Point mouse = new Point(e.X, e.Y);
            if (rctCloseImage.Contains(mouse))
            {
                // Only hides the menu; the application keeps running in the tray until Exit is
                // chosen from the context menu.
                Hide();
            }
        }

        #endregion
    }
}

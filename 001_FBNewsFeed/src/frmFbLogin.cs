/*
 * Signs the user in to Facebook through an embedded browser and hands the resulting access token
 * to the news feed form. On load it reads the API key from the INI configuration and builds the
 * OAuth dialog URL. It probes that URL with a plain web request, then navigates to it, or closes
 * the form if the probe fails. On each navigation it shows the browser and hides the loading
 * image. A success redirect stores the URL fragment and opens frmNewsFeed, and an error redirect
 * closes the form. The borderless window is moved, closed or minimized by mouse handlers.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Windows.Forms;
using System.IO;

namespace FBNewsFeed
{
    public partial class frmFbLogin : Form
    {
        private bool _MouseDown;
        private int _MouseX;
        private int _MouseY;
        /// <summary>
        /// Hit areas in client coordinates. A mouse down inside one closes or minimizes the form
        /// instead of starting a drag.
        /// </summary>
        private Rectangle rctCloseImage = new Rectangle(550, 10, 10, 10);
        private Rectangle rctMinimizeImage = new Rectangle(523, 17, 15, 3);
        public frmFbLogin()
        {
            InitializeComponent();
        }

        private void frmFbLogin_Load(object sender, EventArgs e)
        {
            Configuration config = new Configuration();
            try
            {
                config.LoadINI();
                // response_type=token makes Facebook return the token in the URL fragment of the
                // success page, which wbFbLogin_Navigated matches by prefix.
                string uri = Properties.Settings.Default.FacebookURI + "/dialog/oauth?client_id=" + config.Records["APIKey"] + "&redirect_uri=" + Properties.Settings.Default.FacebookURI + "/connect/login_success.html&scope=offline_access,email,read_stream&response_type=token&display=popup";
                // CheckURL shows its own error message before returning false, so this branch
                // closes without further notice.
                if(CheckURL(uri))
                {
                    wbFbLogin.Navigate(uri);
                }
                else
                {
                    this.Close();
                }                
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message,"Error",MessageBoxButtons.OK);
            }
            finally
            {
                config = null;
            }
        }

        private void wbFbLogin_Navigated(object sender, WebBrowserNavigatedEventArgs e)
        {
            try
            {
                wbFbLogin.Visible = true;
                this.UseWaitCursor = false;
                picLoading.Visible = false;
               if(wbFbLogin.Url.ToString().StartsWith(Properties.Settings.Default.FacebookURI + "/connect/login_success.html#access_token"))
               {
                   string strURL = wbFbLogin.Url.ToString();
                   // Everything after the first '#' is kept. For example,
                   // "...login_success.html#access_token=X&expires_in=0" stores
                   // "access_token=X&expires_in=0", with the key name included.
                   string[] strSplit = strURL.Split('#');

                   Configuration.accToken = strSplit[1];

                   frmNewsFeed frm = new frmNewsFeed();
                   // Closing the feed form also closes this hidden login form, so it does not
                   // linger.
                   frm.FormClosed += new FormClosedEventHandler(frmFeed_FormClosed);
                   frm.Show();
                   this.Hide();
            
               }
               else if(wbFbLogin.Url.ToString().StartsWith(Properties.Settings.Default.FacebookURI + "/connect/login_success.html?error_reason"))
               {
                   wbFbLogin.DocumentText = "<html><head></head><body  style='color: #b81727;'>User denied the request</body></html>";
                   this.Close();
               }
              
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message,"Error",MessageBoxButtons.OK);
            }
        }
      
       private void frmFeed_FormClosed (object sender, FormClosedEventArgs e)
        {
            this.Close();
        }
       private void frmFbLogin_MouseDown(object sender, MouseEventArgs e)
       {
           Point point = new Point(e.X, e.Y);
           if (rctCloseImage.Contains(point))
           {
               this.Close();
           }
           else if (rctMinimizeImage.Contains(point))
           {
               this.WindowState = FormWindowState.Minimized;
           }
           else
           {
               _MouseDown = true;
               _MouseX = e.X;
               _MouseY = e.Y;
           }
       }

       private void frmFbLogin_MouseMove(object sender, MouseEventArgs e)
       {
           if (_MouseDown)
           {
               // Event coordinates are relative to the form, which moves by the same delta. A
               // press at (100,50) and a move to (105,48) shift the form 5 right and 2 up, keeping
               // the grab point under the cursor.
               this.Left += e.X - _MouseX;
               this.Top += e.Y - _MouseY;
           }
       }

       private void frmFbLogin_MouseUp(object sender, MouseEventArgs e)
       {
           _MouseDown = false;
       }

       private bool CheckURL(string pStrURL)
       {
           try
           {
               WebRequest webRequest = WebRequest.Create(pStrURL);
               WebResponse webResponse = webRequest.GetResponse();
               webResponse.Close();
               return true;
           }
           catch (Exception ex)
           {
               MessageBox.Show(ex.Message,"Error",MessageBoxButtons.OK);
               return false;
           }
       }
    }
}

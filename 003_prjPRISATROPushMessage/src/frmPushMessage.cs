/*
 * Shows a borderless, always-on-top popup that downloads a small XML document from the configured
 * address, takes its Title and Description text, and renders them as HTML in the embedded browser.
 * Both the Load handler and the timer tick call PopulatePushMessage, so the content refreshes
 * every two hours (7,200,000 ms) while the form stays open. CheckURL probes the address first, and
 * a failed probe or any exception shows an error page instead. The mouse handlers share three
 * fields to let the user drag the form, and fixed rectangles act as close and minimize buttons.
 */
using System;
using System.Windows.Forms;
using System.Xml;
using System.Net;
using System.Drawing;

namespace prjPRISATROPushMessage
{
    public partial class frmPushMessage : Form
    {
        /// <summary>
        /// Hit area in client coordinates for the close image; Rectangle.Contains excludes the
        /// right and bottom edges, so clicks at x 333–342 and y 14–23 count.
        /// </summary>
        private Rectangle rctCloseImage = new Rectangle(333, 14, 10, 10);
        /// <summary>
        /// Minimize hit area, covering x 309–323 and y 20–22.
        /// </summary>
        private Rectangle rctMinimizeImage = new Rectangle(309, 20, 15, 3);
        /// <summary>
        /// Drag state: set by MouseDown outside both button areas and cleared by MouseUp, while
        /// _MouseX and _MouseY keep the client point where the form was grabbed.
        /// </summary>
        private bool _MouseDown;
        private int _MouseX;
        private int _MouseY;
        public frmPushMessage()
        {
            InitializeComponent();            
        }

        private void frmPushMessage_Load(object sender, EventArgs e)
        {
            PopulatePushMessage();
        }        

        /// <summary>
        ///  Lets user to move the form using MouseDown, MouseMove, and MouseUp events.                
        ///  Close the form by clicking its close image.    
        ///  Minimize the form by clicking its minimize image.    
        /// </summary>
        private void frmPushMessage_MouseDown(object sender, MouseEventArgs e)
        {
            Point ClickPoint = new Point(e.X, e.Y);

            if (rctCloseImage.Contains(ClickPoint))
            {
                Close();
            }
            else if (rctMinimizeImage.Contains(ClickPoint))
            {
                WindowState = FormWindowState.Minimized;
            }
            else
            {
                // Remember the grab point so MouseMove can shift the form by the cursor's offset
                // from it.
                _MouseDown = true;
                _MouseX = e.X;
                _MouseY = e.Y;                
            }
        }        

        private void frmPushMessage_MouseMove(object sender, MouseEventArgs e)
        {
            if (_MouseDown)
            {
                // Moving the form by the offset puts the grab point back under the cursor; for
                // example, grabbed at x 50 with the mouse now at 55, Left grows by 5.
                Left = Left + (e.X - _MouseX);
                Top = Top + (e.Y - _MouseY);
            }
        }        

        private void frmPushMessage_MouseUp(object sender, MouseEventArgs e)
        {
            _MouseDown = false;
        }

        private void tmrPushMessageCheck_Tick(object sender, EventArgs e)
        {
            PopulatePushMessage();
        }

        private void PopulatePushMessage()
        {
            string strXMLTag;
            string strPushMessageTitle;
            string strPushMessageDesc;
            try
            {
                string url = PushMessageConfig.Default.PushMessageURI;
                if (CheckURL(url))
                {
                    XmlTextReader reader = new XmlTextReader(url);
                    // With no resolver, external DTDs and entities are not fetched while parsing.
                    reader.XmlResolver = null;
                    strPushMessageDesc = "";
                    strPushMessageTitle = "";

                    try
                    {
                        // A tag that appears more than once keeps its last value, and a missing
                        // tag leaves an empty string.
                        while (reader.Read())
                        {
                            if (reader.IsStartElement())
                            {
                                strXMLTag = reader.Name;
                                switch (strXMLTag)
                                {
                                    case "Description":
                                        // Takes the value of the node after the start tag, which
                                        // is the element's text when it holds plain text.
                                        reader.Read();
                                        strPushMessageDesc = reader.Value;
                                        break;
                                    case "Title":
                                        reader.Read();
                                        strPushMessageTitle = reader.Value;
                                        break;                                
                                }
                            }
                        }
                    }
                    finally
                    {
                        // Closing in finally releases the reader even when parsing throws; the
                        // exception then reaches the outer catch, which shows it.
                        reader.Close();
                    }
                    string strURL = System.Environment.CurrentDirectory + "\\images\\PushMessageBG.png";
                    string strImage = System.Environment.CurrentDirectory + "\\images\\arrow.gif";                 
                                        
                    wbPRISATROPushMessage.Navigate("about:blank");
                    wbPRISATROPushMessage.Document.Write(string.Empty);
                    // Title and description are HTML-encoded; after encoding, each literal
                    // backslash-n pair in the description becomes a line break, so the inserted
                    // tag itself is not escaped.
                    wbPRISATROPushMessage.DocumentText = @"<html><body style=""background-image:url('" + strURL + @"')""><font style='font-size:12px;font-family: Tahoma;color:#FFFFFF;font-weight:bold;'>" +                        
                        WebUtility.HtmlEncode(strPushMessageTitle) + @"<br /><ul style=""list-style-image:url('" + strImage + @"')""><li>" + 
                        WebUtility.HtmlEncode(strPushMessageDesc).Replace("\\n", "<br/>") + @"</li></ul></font></body></html>";                    
                }
                else
                {
                    string strURL = System.Environment.CurrentDirectory + "\\images\\PushMessageBG.png";
                    wbPRISATROPushMessage.Navigate("about:blank");
                    wbPRISATROPushMessage.Document.Write(string.Empty);                   
                    wbPRISATROPushMessage.DocumentText =  @"<html><body style=""background-image:url('" + strURL + @"')""><font style='font-size:12px;font-family:Tahoma;color:#FFFFFF;'><p>Error: Could not load resource URL<br />http://messages.example/PushMesaage.aspx</p></font></body></html>";                  
                }             
                
            }
            catch (Exception ex)
            {             
                string strURL = System.Environment.CurrentDirectory + "\\images\\PushMessageBG.png";
                wbPRISATROPushMessage.Navigate("about:blank");
                wbPRISATROPushMessage.Document.Write(string.Empty);                
                // The exception message is encoded so it shows as text rather than markup.
                wbPRISATROPushMessage.DocumentText = @"<html><body style=""background-image:url('" + strURL + @"')""><font style='font-size:12px;font-family:Tahoma;color:#FFFFFF;font-weight:bold;'><p>Error:" + WebUtility.HtmlEncode(ex.Message) + @"</p></font></body></html>";               
            }
        }        

        /// <summary>
        /// Sends a request and returns false when it throws or when the final response address,
        /// after redirects, matches the fixed not-found page case-insensitively; otherwise true.
        /// </summary>
        private bool CheckURL(string pStrURL)
        {
            try
            {
                WebRequest webRequest = WebRequest.Create(pStrURL);
                WebResponse webResponse;
                webResponse = webRequest.GetResponse();
                webResponse.Close();
                if (webResponse.ResponseUri.ToString().ToLower() == "http://messages.example/PageNotFound.aspx?aspxerrorpath=/PushMesaage.aspx".ToLower())
                    return false;
                else
                    return true;
            }
            catch (Exception)
            {
                return false;
            }
        }          

    }
}

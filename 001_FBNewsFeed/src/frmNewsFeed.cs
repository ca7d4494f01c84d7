/*
 * Shows a borderless, always-on-top window that fetches the home feed from the Graph endpoint in
 * settings and renders it as generated HTML in an embedded WebBrowser. On load the browser
 * navigates to the configured site URI. When navigation ends on that site's root, Load_NewFeed
 * requests "/me/home" with Configuration.accToken as the query. ParseJson_NewFeed then turns the
 * JSON "data" array into one page, inlining two scripts from the Js folder and pointing at images
 * in the Images folder beside the executable. The mouse handlers share _MouseDown, _MouseX and
 * _MouseY to drag the window, and two fixed rectangles act as close and minimize hit areas.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace FBNewsFeed
{
    public partial class frmNewsFeed : Form
    {
        #region --Variables---
        /// <summary>
        /// Every Js and Images path below is built by appending a backslash subfolder to this
        /// directory. Image paths go into CSS url() and img src as plain Windows file paths.
        /// </summary>
        string strExeLocation = Path.GetDirectoryName(Application.ExecutablePath); //document Path

        /// <summary>
        /// Set only by a press outside both hit rectangles, and cleared on any release.
        /// </summary>
        private bool _MouseDown;
        /// <summary>
        /// The press point in client coordinates, used as the drag anchor by frmNewsFeed_MouseMove.
        /// </summary>
        private int _MouseX, _MouseY;
        /// <summary>
        /// Close hit area in client coordinates: Rectangle.Contains excludes the right and bottom
        /// edges, so it covers x 550 to 559 and y 10 to 19.
        /// </summary>
        private Rectangle rctCloseImage = new Rectangle(550, 10, 10, 10);
        /// <summary>
        /// Minimize hit area: a thin strip covering x 522 to 536 and y 18 to 20.
        /// </summary>
        private Rectangle rctMinimizeImage = new Rectangle(522, 18, 15, 3);
        #endregion

        #region --Constructor--
        public frmNewsFeed()
        {
            InitializeComponent();

        }
        #endregion

        /// <summary>
        /// Only starts navigation; the feed fetch waits for wbNewsFeed_Navigated to see the site
        /// root.
        /// </summary>
        private void frmNewsFeed_Load(object sender, EventArgs e)
        {
            wbNewsFeed.Navigate(Properties.Settings.Default.FacebookURI);
        }

        private void wbNewsFeed_Navigated(object sender, WebBrowserNavigatedEventArgs e)
        {
            if (wbNewsFeed.Url.ToString() == "http://www.facebook.com/")
            {
                Load_NewFeed();
            }
            else if (wbNewsFeed.Url.ToString() == Properties.Settings.Default.FacebookURI + "/")
            {
                Load_NewFeed();
            }
        }

        /// <summary>
        /// Puts the form into a loading state first: browser hidden, spinner shown, refresh hidden.
        /// The normal state comes back only after a successful fetch. If CheckURL fails the form
        /// closes instead, and if an exception is thrown only its message is shown, so the spinner
        /// stays up.
        /// </summary>
        private void Load_NewFeed()
        {
            wbNewsFeed.Visible = false;
            UseWaitCursor = true;
            picLoading.Visible = true;
            picRefresh.Visible = false;
            try
            {
                string url = Properties.Settings.Default.GraphURI + "/me/home?" + Configuration.accToken;
                // CheckURL sends its own request to the same URL and has already shown the error
                // when it returns false, so this branch only closes the form.
                if (CheckURL(url))
                {
                    Uri uri = new Uri(url);
                    WebRequest webRequest = WebRequest.Create(uri);
                    // A failing HTTP status makes GetResponse throw, which lands in the outer
                    // catch.
                    WebResponse objResponse = webRequest.GetResponse();
                    Stream objStream = objResponse.GetResponseStream();
                    StreamReader objReader = new StreamReader(objStream);
                    try
                    {
                        // An empty body skips parsing, but the controls below are still switched
                        // to the loaded state.
                        if (!objReader.EndOfStream)
                            ParseJson_NewFeed(objReader.ReadToEnd());
                    }
                    finally
                    {
                        // The finally block closes the response, stream and reader even if parsing
                        // throws, though ParseJson_NewFeed catches its own exceptions.
                        objResponse.Close();
                        objStream.Close();
                        objReader.Close();
                    }
                    // Reached only after the request and parse have returned, so the browser
                    // becomes visible once DocumentText has been assigned.
                    wbNewsFeed.Visible = true;
                    UseWaitCursor = false;
                    picLoading.Visible = false;
                    picRefresh.Visible = true;
                }
                else
                {
                    form_close();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK);
            }
        }

        /// <summary>
        /// Builds a whole HTML page in sbHtmlCode. The head holds scroll.js inline plus the CSS,
        /// then comes a scroll container with one table per post, then the slider markup, and
        /// scroll-footer.js goes last. DocumentText is cleared first, so if a file read or a
        /// missing JSON key throws partway, the message box appears and the browser stays empty.
        /// </summary>
        private void ParseJson_NewFeed(string resultData)
        {
            try
            {
                JObject json = JObject.Parse(resultData);
                string id = string.Empty;
                string fbUserID = string.Empty;
                string createdBy = string.Empty;
                string type = string.Empty;
                string comments = string.Empty;
                // Reset to "0" for every post at the start of each loop pass, so a post without a
                // likes object shows 0, not the previous post's count.
                string likes = "0";
                string likeComments = string.Empty;
                string readScrollJs = string.Empty;
                string readScrollFooterJs = string.Empty;

                StringBuilder sbHtmlCode = new StringBuilder();
                wbNewsFeed.DocumentText = string.Empty;
                // Both script files must exist under Js next to the executable; a missing file
                // throws and ends in the catch at the bottom.
                StreamReader scr = new StreamReader(strExeLocation + @"\Js\scroll.js");
                if (!scr.EndOfStream)
                    readScrollJs = scr.ReadToEnd();
                scr.Close();
                StreamReader srf = new StreamReader(strExeLocation + @"\Js\scroll-footer.js");
                if (!srf.EndOfStream)
                    readScrollFooterJs = srf.ReadToEnd();
                srf.Close();
                sbHtmlCode.Append("<html xmlns='http://www.w3.org/1999/xhtml'>");
                sbHtmlCode.Append("<head>");
                sbHtmlCode.Append("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' />");
                sbHtmlCode.Append("<title>Facebook Newsfeed</title>");
                sbHtmlCode.Append("<script language='javascript' type='text/javascript'>" + readScrollJs + "</script>");
                sbHtmlCode.Append("<style type='text/css'>");
                sbHtmlCode.Append("body {padding:0px; margin:0px; background-image:url(" + strExeLocation + @"\Images\bg_feed.png); background-repeat:repeat-y;}");
                sbHtmlCode.Append(".name{font-family:tahoma; font-size:11px; font-weight:bold; color:#195099;}");
                sbHtmlCode.Append(".div_row{width:475px; margin:8px;}");
                sbHtmlCode.Append(".text-div{width:400px; float:left; padding-left:30px; font-size:11px; font-family:tahoma; color:#000000; line-height:12px;}");
                sbHtmlCode.Append("#dhtmlgoodies_scrolldiv{width:200px; height:400px; font-size:12px; margin-top:0px;}");
                sbHtmlCode.Append("#scrolldiv_parentContainer{width:200px; height:400px; overflow:hidden; float:left; position:absolute;}");
                sbHtmlCode.Append("#scrolldiv_content{padding-right: 20px; position:absolute; text-align: justify; float:left; font-family: tahoma; font-size:14px; line-height:18px; width:442px;}");
                sbHtmlCode.Append("#scrolldiv_slider{width:15px; margin-left:495px; height:400px; float:right; position:absolute;}");
                sbHtmlCode.Append("#scrolldiv_scrollbar{width:15px; height:400px; position:relative; 	background-image:url(" + strExeLocation + @"\Images\scrollbar.png); background-repeat:repeat-y; padding:0px;}");
                sbHtmlCode.Append("#scrolldiv_theScroll{width:13px; height:100px; background-image:url(" + strExeLocation + @"\Images\scroller.png); position:absolute; cursor:pointer;}");
                sbHtmlCode.Append("#scrolldiv_scrollUp,#scrolldiv_scrollDown{width:15px; height:16px; text-align:center; cursor:pointer;}");
                sbHtmlCode.Append("#scrolldiv_scrollUp{margin-bottom:0px;}");
                sbHtmlCode.Append("#scrolldiv_scrollDown{margin-top:0px;}");
                sbHtmlCode.Append("#scrolldiv_scrollDown span,#scrolldiv_scrollUp span{font-family: Symbol;}");
                sbHtmlCode.Append("</style>");
                sbHtmlCode.Append("</head>");
                sbHtmlCode.Append("<body>");
                sbHtmlCode.Append("<div class='main-div'>");
                sbHtmlCode.Append("<div id='dhtmlgoodies_scrolldiv'>");
                sbHtmlCode.Append("<div id='scrolldiv_parentContainer'>");
                sbHtmlCode.Append("<div id='scrolldiv_content'>");
                sbHtmlCode.Append("<table cellpadding='0' cellspacing='0' >");
                sbHtmlCode.Append("<tr>");
                sbHtmlCode.Append("<td>");
                // An empty array prints as "[]", so an empty feed tells the user and closes the
                // form before any HTML is assigned. If "data" is absent the indexer yields null
                // and ToString throws.
                if (json["data"].ToString() == "[]")
                {
                    MessageBox.Show("No feed has been found", "Facebook Feed", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    form_close();
                    return;
                }
                else
                {
                    // Each element of "data" may add one table. Types other than status, photo,
                    // link and video add nothing, but their from, type and comments fields are
                    // still read, so a missing one still throws.
                    foreach (var msg in json["data"].Children())
                    {
                        // Each field read from the JSON has double-quote characters stripped
                        // before it is encoded or used.
                        id = msg["id"].ToString().Replace("\"", "");
                        // createdBy and fbUserID are assigned only inside this loop, so a post
                        // whose "from" has no children keeps the previous post's author and avatar
                        // id.
                        foreach (var c in msg["from"].Children())
                        {
                            createdBy = WebUtility.HtmlEncode(msg["from"]["name"].ToString().Replace("\"", ""));
                            fbUserID = WebUtility.HtmlEncode(msg["from"]["id"].ToString().Replace("\"", ""));
                        }
                        type = msg["type"].ToString().Replace("\"", "");
                        // Every post must carry a comments object with a count; a missing one
                        // throws and aborts the whole page.
                        comments = WebUtility.HtmlEncode(msg["comments"]["count"].ToString().Replace("\"", ""));
                        likes = "0";
                        if (msg["likes"] != null)
                        {
                            likes = WebUtility.HtmlEncode(msg["likes"]["count"].ToString().Replace("\"", ""));
                        }
                        // With comments "3" and likes "0" this yields "<p>Comments
                        // (3)&nbsp;&nbsp;Likes (0)</p>".
                        likeComments = "<p>Comments (" + comments + ")&nbsp;&nbsp;Likes (" + likes + ")</p>";
                        // The message is HTML-encoded before newlines become <br/>, so the
                        // inserted tags stay live markup while any markup in the text is escaped.
                        if (type == "status")
                        {
                            string message = WebUtility.HtmlEncode(msg["message"].ToString().Replace("\"", ""));
                            // Each line break in the message becomes <br/>.
                            message = message.Replace("\n", "<br/>");
                            sbHtmlCode.Append("<table width='100%' border='0' cellspacing='0' cellpadding='0' style='margin-bottom:4px;'>");
                            sbHtmlCode.Append("<tr>");
                            sbHtmlCode.Append("<td align='left' valign='top' style='background:url(" + strExeLocation + @"\Images\cell-bg.jpg) repeat-x #e5e5e5'>");
                            sbHtmlCode.Append("<div class='div_row'>");
                            // Avatar source is GraphURI, "/", the author id, "/picture?" and the
                            // token, drawn at 50 by 50; the same cell layout is repeated for the
                            // other three types.
                            sbHtmlCode.Append("<div style='width:50px; float:left'><img src='" + Properties.Settings.Default.GraphURI + "/" + fbUserID + "/picture?" + Configuration.accToken + "' width='50' height='50' /></div>");
                            sbHtmlCode.Append("<div  class='text-div'>");
                            // With a "to" list, one name line is written per recipient, so an
                            // author A posting to B and C gives "A > B" and then "A > C".
                            if (msg["to"] != null)
                            {
                                string recipient = string.Empty;
                                foreach (var c in msg["to"]["data"].Children())
                                {
                                    recipient = WebUtility.HtmlEncode(c["name"].ToString().Replace("\"", ""));
                                    sbHtmlCode.Append("<p class='name'>" + createdBy + " > " + recipient + "</p>");
                                }
                            }
                            else
                            {
                                sbHtmlCode.Append("<p class='name'>" + createdBy + "</p>");
                            }
                            sbHtmlCode.Append("<p>" + message + "</p> ");
                            sbHtmlCode.Append(likeComments);
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</td>");
                            sbHtmlCode.Append("</tr>");
                            sbHtmlCode.Append("</table>");

                        }
                        // Links go through HtmlUrl, so a missing or non-http(s) link leaves link
                        // empty and the anchors below get href=''.
                        if (type == "photo")
                        {

                            string link = string.Empty;
                            string story = string.Empty;
                            string picture = string.Empty;
                            string name = string.Empty;
                            if (msg["link"] != null)
                            {
                                link = HtmlUrl(msg["link"].ToString().Replace("\"", ""));
                            }
                            sbHtmlCode.Append("<table width='100%' border='0' cellspacing='0' cellpadding='0' style='margin-bottom:4px;'>");
                            sbHtmlCode.Append("<tr>");
                            sbHtmlCode.Append("<td align='left' valign='top' style='background:url(" + strExeLocation + @"\Images\cell-bg.jpg) repeat-x #e5e5e5'>");
                            sbHtmlCode.Append("<div class='div_row'>");
                            sbHtmlCode.Append("<div style='width:50px; float:left'><img src='" + Properties.Settings.Default.GraphURI + "/" + fbUserID + "/picture?" + Configuration.accToken + "' width='50' height='50' /></div>");
                            sbHtmlCode.Append("<div  class='text-div'>");
                            sbHtmlCode.Append("<p class='name'>" + createdBy + "</p>");
                            if (msg["story"] != null)
                            {
                                story = WebUtility.HtmlEncode(msg["story"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p>" + story + "</p>");
                            }
                            // The preview image links to the post link and only shows when a
                            // "picture" field exists.
                            if (msg["picture"] != null)
                            {
                                picture = HtmlUrl(msg["picture"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'><img src='" + picture + "'/></a></p>");
                            }
                            // Without a "name" field the link text falls back to "Open in
                            // Facebook".
                            if (msg["name"] != null)
                            {
                                name = WebUtility.HtmlEncode(msg["name"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'>" + name + "</a></p>");
                            }
                            else
                            {
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'>Open in Facebook</a></p>");
                            }
                            sbHtmlCode.Append(likeComments);
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</td>");
                            sbHtmlCode.Append("</tr>");
                            sbHtmlCode.Append("</table>");

                        }
                        // Same layout as photo posts, with description and caption inserted
                        // between the preview image and the name link.
                        if (type == "link")
                        {
                            string link = string.Empty;
                            string story = string.Empty;
                            string picture = string.Empty;
                            string description = string.Empty;
                            string caption = string.Empty;
                            string name = string.Empty;
                            if (msg["link"] != null)
                            {
                                link = HtmlUrl(msg["link"].ToString().Replace("\"", ""));
                            }
                            sbHtmlCode.Append("<table width='100%' border='0' cellspacing='0' cellpadding='0' style='margin-bottom:4px;'>");
                            sbHtmlCode.Append("<tr>");
                            sbHtmlCode.Append("<td align='left' valign='top' style='background:url(" + strExeLocation + @"\Images\cell-bg.jpg) repeat-x #e5e5e5'>");
                            sbHtmlCode.Append("<div class='div_row'>");
                            sbHtmlCode.Append("<div style='width:50px; float:left'><img src='" + Properties.Settings.Default.GraphURI + "/" + fbUserID + "/picture?" + Configuration.accToken + "' width='50' height='50' /></div>");
                            sbHtmlCode.Append("<div  class='text-div'>");
                            sbHtmlCode.Append("<p class='name'>" + createdBy + "</p>");
                            if (msg["story"] != null)
                            {
                                story = WebUtility.HtmlEncode(msg["story"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p>" + story + "</p>");
                            }
                            if (msg["picture"] != null)
                            {
                                picture = HtmlUrl(msg["picture"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'><img src='" + picture + "'/></a></p>");
                            }
                            if (msg["description"] != null)
                            {
                                description = WebUtility.HtmlEncode(msg["description"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p>" + description + "</p>");
                            }
                            if (msg["caption"] != null)
                            {
                                caption = WebUtility.HtmlEncode(msg["caption"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p>" + caption + "</p>");
                            }
                            if (msg["name"] != null)
                            {
                                name = WebUtility.HtmlEncode(msg["name"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'>" + name + "</a></p>");
                            }
                            else
                            {
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'>Open in Facebook</a></p>");
                            }
                            sbHtmlCode.Append(likeComments);
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</td>");
                            sbHtmlCode.Append("</tr>");
                            sbHtmlCode.Append("</table>");

                        }
                        // The video source gets its own anchor. Caption and description follow the
                        // name link here, while link posts put them before it.
                        if (type == "video")
                        {
                            string link = string.Empty;
                            string story = string.Empty;
                            string picture = string.Empty;
                            string name = string.Empty;
                            string caption = string.Empty;
                            string description = string.Empty;
                            string source = string.Empty;
                            if (msg["link"] != null)
                            {
                                link = HtmlUrl(msg["link"].ToString().Replace("\"", ""));
                            }
                            sbHtmlCode.Append("<table width='100%' border='0' cellspacing='0' cellpadding='0' style='margin-bottom:4px;'>");
                            sbHtmlCode.Append("<tr>");
                            sbHtmlCode.Append("<td align='left' valign='top' style='background:url(" + strExeLocation + @"\Images\cell-bg.jpg) repeat-x #e5e5e5'>");
                            sbHtmlCode.Append("<div class='div_row'>");
                            sbHtmlCode.Append("<div style='width:50px; float:left'><img src='" + Properties.Settings.Default.GraphURI + "/" + fbUserID + "/picture?" + Configuration.accToken + "' width='50' height='50' /></div>");
                            sbHtmlCode.Append("<div  class='text-div'>");
                            sbHtmlCode.Append("<p class='name'>" + createdBy + "</p>");
                            if (msg["story"] != null)
                            {
                                story = WebUtility.HtmlEncode(msg["story"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p>" + story + "</p>");
                            }
                            if (msg["picture"] != null)
                            {
                                picture = HtmlUrl(msg["picture"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'><img src='" + picture + "'/></a></p>");
                            }
                            if (msg["source"] != null)
                            {
                                source = HtmlUrl(msg["source"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p><a target='_blank' href='" + source + "'>Source of Video</a></p>");
                            }
                            if (msg["name"] != null)
                            {
                                name = WebUtility.HtmlEncode(msg["name"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'>" + name + "</a></p>");
                            }
                            else
                            {
                                sbHtmlCode.Append("<p><a target='_blank' href='" + link + "'>Open in Facebook</a></p>");
                            }
                            if (msg["caption"] != null)
                            {
                                caption = WebUtility.HtmlEncode(msg["caption"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p>" + caption + "</p>");
                            }
                            if (msg["description"] != null)
                            {
                                description = WebUtility.HtmlEncode(msg["description"].ToString().Replace("\"", ""));
                                sbHtmlCode.Append("<p>" + description + "</p>");
                            }
                            sbHtmlCode.Append(likeComments);
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</div>");
                            sbHtmlCode.Append("</td>");
                            sbHtmlCode.Append("</tr>");
                            sbHtmlCode.Append("</table>");

                        }
                    }
                }
                // Six empty paragraphs pad the end of the scrolled content.
                sbHtmlCode.Append("<p>&nbsp;</p><p>&nbsp;</p>");
                sbHtmlCode.Append("<p>&nbsp;</p><p>&nbsp;</p>");
                sbHtmlCode.Append("<p>&nbsp;</p><p>&nbsp;</p>");
                sbHtmlCode.Append("</td>");
                sbHtmlCode.Append("</tr>");
                sbHtmlCode.Append("</table>");
                sbHtmlCode.Append("</div>");
                sbHtmlCode.Append("</div>");
                // Slider markup: up arrow, track with thumb, and down arrow, using images from the
                // Images folder; its ids match the CSS rules in the head.
                sbHtmlCode.Append("<div id='scrolldiv_slider'>");
                sbHtmlCode.Append("<div id='scrolldiv_scrollUp'><img src='" + strExeLocation + @"\Images\arrow_up.png' alt='' /></div>");
                sbHtmlCode.Append("<div id='scrolldiv_scrollbar'>");
                sbHtmlCode.Append("<div id='scrolldiv_theScroll'><span></span></div>");
                sbHtmlCode.Append("</div>");
                sbHtmlCode.Append("<div id='scrolldiv_scrollDown'><img src='" + strExeLocation + @"\Images\arrow_down.png' alt=''/></div>");
                sbHtmlCode.Append("</div>");
                sbHtmlCode.Append("</div>");
                sbHtmlCode.Append("<p>&nbsp;</p>");
                sbHtmlCode.Append("</td>");
                sbHtmlCode.Append("</tr>");
                sbHtmlCode.Append("</table>");
                // The footer script is appended after all the markup it refers to, so those
                // elements exist when it runs.
                sbHtmlCode.Append("<script language='javascript' type='text/javascript'>" + readScrollFooterJs + "</script>");
                sbHtmlCode.Append("</body>");
                sbHtmlCode.Append("</html>");
                // Assigning DocumentText replaces the page in one step and starts a navigation to
                // about:blank.
                wbNewsFeed.DocumentText = sbHtmlCode.ToString();

            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK);
            }
        }

        /// <summary>
        /// Hit tests run in order close, then minimize, then drag start, so a press inside either
        /// rectangle never begins a drag.
        /// </summary>
        private void frmNewsFeed_MouseDown(object sender, MouseEventArgs e)
        {
            Point pnt = new Point(e.X, e.Y);

            if (rctCloseImage.Contains(pnt))
            {
                form_close();
            }
            else if (rctMinimizeImage.Contains(pnt))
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

        /// <summary>
        /// Moves the form by the cursor's offset from the press point; pressed at (100,50) and
        /// moved to (110,48), the form shifts 10 right and 2 up. Because the form follows the
        /// cursor, each event's e.X and e.Y come back near the anchor.
        /// </summary>
        private void frmNewsFeed_MouseMove(object sender, MouseEventArgs e)
        {
            if (_MouseDown == true)
            {
                this.Left = this.Left + (e.X - _MouseX);
                this.Top = this.Top + (e.Y - _MouseY);
            }
        }

        private void frmNewsFeed_MouseUp(object sender, MouseEventArgs e)
        {
            // Cleared on every release, including one that ends a close or minimize press.
            _MouseDown = false;
        }

        private void form_close()
        {
            this.Close();
        }

        private static string HtmlUrl(string url)
        {
            Uri uri;
            if (Uri.TryCreate(url, UriKind.Absolute, out uri)
                && (uri.Scheme == Uri.UriSchemeHttp || uri.Scheme == Uri.UriSchemeHttps))
            {
                return WebUtility.HtmlEncode(url);
            }
            return string.Empty;
        }

        /// <summary>
        /// True means only that GetResponse returned without throwing. The response is closed at
        /// once without reading the body, and any exception is shown before returning false.
        /// </summary>
        private bool CheckURL(string pStrURL)
        {
            //Return True to indicate that this Web page appears to actually be a Web page
            try
            {
                WebResponse webResponse;
                //Make web request to the supplied URL
                WebRequest myWebRequest = WebRequest.Create(pStrURL);
                //Actually make the request and retrieve the response
                webResponse = myWebRequest.GetResponse();
                webResponse.Close();
                return true;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK);
                //Not a working page
                return false;
            }
        }


        private void lblFacebookLink_Click(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // Opens the site through the system's handler for http URLs, outside the embedded
            // browser.
            System.Diagnostics.Process.Start("http://www.facebook.com");
        }

        private void picRefresh_Click(object sender, EventArgs e)
        {
            // Repeats the whole check, fetch and page rebuild, including the loading state.
            Load_NewFeed();
        }
    }
}

/*
 * Shows a borderless, always-on-top weather panel: on Load it reads an XML report from the
 * configured address and puts its Location, Temperature and Condition texts into three labels. The
 * mouse handlers stand in for the missing title bar. A press inside one of two small client-area
 * rectangles closes or minimizes the form. Any other press starts a drag that MouseMove follows
 * until MouseUp.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Xml;

namespace prjPRISATROWeatherReport
{
    public partial class frmWeatherReport : Form
    {
        /// <summary>
        /// Hit box for closing, in client coordinates: x 333 to 342 and y 14 to 23. MouseDown tests
        /// each press against it before the minimize box.
        /// </summary>
        private Rectangle rctCloseImage = new Rectangle(333, 14, 10, 10);
        private Rectangle rctMinimizeImage = new Rectangle(309, 20, 15, 3);
        /// <summary>
        /// Drag state. It is set only by a press outside both hit boxes, and _MouseX and _MouseY
        /// keep that press point relative to the form.
        /// </summary>
        private bool _MouseDown;
        private int _MouseX;
        private int _MouseY;
        public frmWeatherReport()
        {
            InitializeComponent();
        }

        private void frmWeatherReport_Load(object sender, EventArgs e)
        {
            PopulateWeatherReport();
        }

        /// <summary>
        ///  Lets user to move the form using MouseDown, MouseMove, and MouseUp events.
        ///  Close the form by clicking its close image.
        ///  Minimize the form by clicking its minimize image.
        /// </summary>
        private void frmWeatherReport_MouseDown(object sender, MouseEventArgs e)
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
                _MouseDown = true;
                _MouseX = e.X;
                _MouseY = e.Y;
            }
        }

        private void frmWeatherReport_MouseMove(object sender, MouseEventArgs e)
        {
            if (_MouseDown)
            {
                // e.X is relative to the form, which moves with the pointer, so the offset from
                // the press point is added on every move. For example, pressed at x 50 with the
                // pointer now at 57, Left grows by 7 and the pressed point is back under the
                // cursor.
                Left = Left + (e.X - _MouseX);
                Top = Top + (e.Y - _MouseY);
            }
        }

        private void frmWeatherReport_MouseUp(object sender, MouseEventArgs e)
        {
            _MouseDown = false;
        }

        /// <summary>
        /// Reads Location, Temperature and Condition from the report; an unreachable address or
        /// bad XML shows the error instead.
        /// </summary>
        private void PopulateWeatherReport()
        {
            try
            {
                XmlTextReader reader = new XmlTextReader(WeatherReportConfig.Default.WeatherReportURI);
                // No external DTDs or entities are fetched while reading.
                reader.XmlResolver = null;
                string strLocation = "";
                string strTemperature = "";
                string strCondition = "";

                while (reader.Read())
                {
                    if (reader.IsStartElement())
                    {
                        switch (reader.Name)
                        {
                            case "Location":
                                // Steps to the node after the start tag and takes its Value, which
                                // is the element's text when that node is a text node. A later
                                // element of the same name overwrites the earlier value.
                                reader.Read();
                                strLocation = reader.Value;
                                break;
                            case "Temperature":
                                reader.Read();
                                strTemperature = reader.Value;
                                break;
                            case "Condition":
                                reader.Read();
                                strCondition = reader.Value;
                                break;
                        }
                    }
                }
                reader.Close();
                // The labels are set only after the whole report has been read, so a failure
                // partway through shows none of the partial values.
                lblLocation.Text = strLocation;
                lblTemperature.Text = strTemperature;
                lblCondition.Text = strCondition;
            }
            catch (Exception ex)
            {
                // Any failure lands here, whether from the download, the XML or reading the
                // setting, and the message takes the location label.
                lblLocation.Text = "Error: " + ex.Message;
                lblTemperature.Text = "";
                lblCondition.Text = "";
            }
        }
    }
}

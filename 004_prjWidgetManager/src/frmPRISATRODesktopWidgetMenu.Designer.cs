namespace prjWidgetManager
{
    partial class frmPRISATRODesktopWidgetMenu
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPRISATRODesktopWidgetMenu));
            this.nicoWidgetManager = new System.Windows.Forms.NotifyIcon(this.components);
            this.cmnuDesktopWidget = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuRecentDocs = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPushMessage = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuWeatherReport = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTaskManager = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFacebook = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuExit = new System.Windows.Forms.ToolStripMenuItem();
            this.tmrCheckPushMessage = new System.Windows.Forms.Timer(this.components);
            this.lblRecent = new System.Windows.Forms.Label();
            this.pnlRecent = new System.Windows.Forms.Panel();
            this.picRecent = new System.Windows.Forms.PictureBox();
            this.pnlFacebook = new System.Windows.Forms.Panel();
            this.lblFacebook = new System.Windows.Forms.Label();
            this.picFacebook = new System.Windows.Forms.PictureBox();
            this.picTaskMng = new System.Windows.Forms.PictureBox();
            this.pnlTaskMng = new System.Windows.Forms.Panel();
            this.lblTaskMng = new System.Windows.Forms.Label();
            this.pnlWeather = new System.Windows.Forms.Panel();
            this.lblWeather = new System.Windows.Forms.Label();
            this.picWeather = new System.Windows.Forms.PictureBox();
            this.lblPushMsg = new System.Windows.Forms.Label();
            this.picPushMsg = new System.Windows.Forms.PictureBox();
            this.pnlPushMsg = new System.Windows.Forms.Panel();
            this.cmnuDesktopWidget.SuspendLayout();
            this.pnlRecent.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picRecent)).BeginInit();
            this.pnlFacebook.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picFacebook)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picTaskMng)).BeginInit();
            this.pnlTaskMng.SuspendLayout();
            this.pnlWeather.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picWeather)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picPushMsg)).BeginInit();
            this.pnlPushMsg.SuspendLayout();
            this.SuspendLayout();
            // 
            // nicoWidgetManager
            // 
            this.nicoWidgetManager.ContextMenuStrip = this.cmnuDesktopWidget;
            this.nicoWidgetManager.Icon = ((System.Drawing.Icon)(resources.GetObject("nicoWidgetManager.Icon")));
            this.nicoWidgetManager.Visible = true;
            this.nicoWidgetManager.BalloonTipClicked += new System.EventHandler(this.nicoWidgetManager_BalloonTipClicked);
            this.nicoWidgetManager.MouseClick += new System.Windows.Forms.MouseEventHandler(this.nicoWidgetManager_MouseClick);
            // 
            // cmnuDesktopWidget
            // 
            this.cmnuDesktopWidget.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuRecentDocs,
            this.mnuPushMessage,
            this.mnuWeatherReport,
            this.mnuTaskManager,
            this.mnuFacebook,
            this.toolStripSeparator1,
            this.mnuExit});
            this.cmnuDesktopWidget.Name = "cmnuDesktopWidget";
            this.cmnuDesktopWidget.Size = new System.Drawing.Size(181, 142);
            // 
            // mnuRecentDocs
            // 
            this.mnuRecentDocs.Image = ((System.Drawing.Image)(resources.GetObject("mnuRecentDocs.Image")));
            this.mnuRecentDocs.Name = "mnuRecentDocs";
            this.mnuRecentDocs.Size = new System.Drawing.Size(180, 22);
            this.mnuRecentDocs.Text = "Recent Documents";
            this.mnuRecentDocs.Click += new System.EventHandler(this.mnuRecentDocs_Click);
            // 
            // mnuPushMessage
            // 
            this.mnuPushMessage.Image = global::prjWidgetManager.Properties.Resources.announcement;
            this.mnuPushMessage.Name = "mnuPushMessage";
            this.mnuPushMessage.Size = new System.Drawing.Size(180, 22);
            this.mnuPushMessage.Text = "Latest at PRISATRO";
            this.mnuPushMessage.Click += new System.EventHandler(this.mnuPushMessage_Click);
            // 
            // mnuWeatherReport
            // 
            this.mnuWeatherReport.Image = ((System.Drawing.Image)(resources.GetObject("mnuWeatherReport.Image")));
            this.mnuWeatherReport.Name = "mnuWeatherReport";
            this.mnuWeatherReport.Size = new System.Drawing.Size(180, 22);
            this.mnuWeatherReport.Text = "Weather Report";
            this.mnuWeatherReport.Click += new System.EventHandler(this.mnuWeatherReport_Click);
            // 
            // mnuTaskManager
            // 
            this.mnuTaskManager.Image = ((System.Drawing.Image)(resources.GetObject("mnuTaskManager.Image")));
            this.mnuTaskManager.Name = "mnuTaskManager";
            this.mnuTaskManager.Size = new System.Drawing.Size(180, 22);
            this.mnuTaskManager.Text = "Task Manager";
            this.mnuTaskManager.Click += new System.EventHandler(this.mnuTaskManager_Click);
            // 
            // mnuFacebook
            // 
            this.mnuFacebook.Image = ((System.Drawing.Image)(resources.GetObject("mnuFacebook.Image")));
            this.mnuFacebook.Name = "mnuFacebook";
            this.mnuFacebook.Size = new System.Drawing.Size(180, 22);
            this.mnuFacebook.Text = "Facebook Newsfeed";
            this.mnuFacebook.Click += new System.EventHandler(this.mnuFacebook_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(177, 6);
            // 
            // mnuExit
            // 
            this.mnuExit.Name = "mnuExit";
            this.mnuExit.Size = new System.Drawing.Size(180, 22);
            this.mnuExit.Text = "Exit";
            this.mnuExit.Click += new System.EventHandler(this.mnuExit_Click);
            // 
            // tmrCheckPushMessage
            // 
            this.tmrCheckPushMessage.Enabled = true;
            this.tmrCheckPushMessage.Interval = 7200000;
            this.tmrCheckPushMessage.Tick += new System.EventHandler(this.tmrCheckPushMessage_Tick);
            // 
            // lblRecent
            // 
            this.lblRecent.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.lblRecent.BackColor = System.Drawing.Color.LightGray;
            this.lblRecent.Location = new System.Drawing.Point(29, 7);
            this.lblRecent.Name = "lblRecent";
            this.lblRecent.Size = new System.Drawing.Size(102, 16);
            this.lblRecent.TabIndex = 1;
            this.lblRecent.Text = "Recent Documents";
            this.lblRecent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblRecent.MouseLeave += new System.EventHandler(this.pnlRecent_MouseLeave);
            this.lblRecent.Click += new System.EventHandler(this.pnlRecent_Click);
            this.lblRecent.MouseHover += new System.EventHandler(this.pnlRecent_MouseOver);
            // 
            // pnlRecent
            // 
            this.pnlRecent.BackColor = System.Drawing.Color.LightGray;
            this.pnlRecent.Controls.Add(this.lblRecent);
            this.pnlRecent.Controls.Add(this.picRecent);
            this.pnlRecent.Location = new System.Drawing.Point(11, 26);
            this.pnlRecent.Name = "pnlRecent";
            this.pnlRecent.Size = new System.Drawing.Size(154, 33);
            this.pnlRecent.TabIndex = 1;
            this.pnlRecent.MouseLeave += new System.EventHandler(this.pnlRecent_MouseLeave);
            this.pnlRecent.Click += new System.EventHandler(this.pnlRecent_Click);
            this.pnlRecent.MouseHover += new System.EventHandler(this.pnlRecent_MouseOver);
            // 
            // picRecent
            // 
            this.picRecent.BackColor = System.Drawing.Color.LightGray;
            this.picRecent.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picRecent.Image = global::prjWidgetManager.Properties.Resources.recent_files;
            this.picRecent.Location = new System.Drawing.Point(7, 7);
            this.picRecent.Name = "picRecent";
            this.picRecent.Size = new System.Drawing.Size(16, 16);
            this.picRecent.TabIndex = 0;
            this.picRecent.TabStop = false;
            this.picRecent.MouseLeave += new System.EventHandler(this.pnlRecent_MouseLeave);
            this.picRecent.Click += new System.EventHandler(this.pnlRecent_Click);
            this.picRecent.MouseHover += new System.EventHandler(this.pnlRecent_MouseOver);
            // 
            // pnlFacebook
            // 
            this.pnlFacebook.BackColor = System.Drawing.Color.LightGray;
            this.pnlFacebook.Controls.Add(this.lblFacebook);
            this.pnlFacebook.Controls.Add(this.picFacebook);
            this.pnlFacebook.Location = new System.Drawing.Point(11, 158);
            this.pnlFacebook.Name = "pnlFacebook";
            this.pnlFacebook.Size = new System.Drawing.Size(154, 33);
            this.pnlFacebook.TabIndex = 8;
            this.pnlFacebook.MouseLeave += new System.EventHandler(this.pnlFacebook_MouseLeave);
            this.pnlFacebook.Click += new System.EventHandler(this.pnlFacebook_Click);
            this.pnlFacebook.MouseHover += new System.EventHandler(this.pnlFacebook_MouseOver);
            // 
            // lblFacebook
            // 
            this.lblFacebook.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.lblFacebook.BackColor = System.Drawing.Color.LightGray;
            this.lblFacebook.Location = new System.Drawing.Point(29, 7);
            this.lblFacebook.Name = "lblFacebook";
            this.lblFacebook.Size = new System.Drawing.Size(113, 16);
            this.lblFacebook.TabIndex = 1;
            this.lblFacebook.Text = "Facebook Newsfeed";
            this.lblFacebook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblFacebook.MouseLeave += new System.EventHandler(this.pnlFacebook_MouseLeave);
            this.lblFacebook.Click += new System.EventHandler(this.pnlFacebook_Click);
            this.lblFacebook.MouseHover += new System.EventHandler(this.pnlFacebook_MouseOver);
            // 
            // picFacebook
            // 
            this.picFacebook.BackColor = System.Drawing.Color.LightGray;
            this.picFacebook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picFacebook.Image = global::prjWidgetManager.Properties.Resources.facebook_login;
            this.picFacebook.Location = new System.Drawing.Point(7, 7);
            this.picFacebook.Name = "picFacebook";
            this.picFacebook.Size = new System.Drawing.Size(16, 16);
            this.picFacebook.TabIndex = 0;
            this.picFacebook.TabStop = false;
            this.picFacebook.MouseLeave += new System.EventHandler(this.pnlFacebook_MouseLeave);
            this.picFacebook.Click += new System.EventHandler(this.pnlFacebook_Click);
            this.picFacebook.MouseHover += new System.EventHandler(this.pnlFacebook_MouseOver);
            // 
            // picTaskMng
            // 
            this.picTaskMng.BackColor = System.Drawing.Color.LightGray;
            this.picTaskMng.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picTaskMng.Image = global::prjWidgetManager.Properties.Resources.task_manager;
            this.picTaskMng.Location = new System.Drawing.Point(7, 7);
            this.picTaskMng.Name = "picTaskMng";
            this.picTaskMng.Size = new System.Drawing.Size(16, 16);
            this.picTaskMng.TabIndex = 0;
            this.picTaskMng.TabStop = false;
            this.picTaskMng.MouseLeave += new System.EventHandler(this.pnlTaskMng_MouseLeave);
            this.picTaskMng.Click += new System.EventHandler(this.pnlTaskMng_Click);
            this.picTaskMng.MouseHover += new System.EventHandler(this.pnlTaskMng_MouseOver);
            // 
            // pnlTaskMng
            // 
            this.pnlTaskMng.BackColor = System.Drawing.Color.LightGray;
            this.pnlTaskMng.Controls.Add(this.lblTaskMng);
            this.pnlTaskMng.Controls.Add(this.picTaskMng);
            this.pnlTaskMng.Location = new System.Drawing.Point(11, 125);
            this.pnlTaskMng.Name = "pnlTaskMng";
            this.pnlTaskMng.Size = new System.Drawing.Size(154, 33);
            this.pnlTaskMng.TabIndex = 7;
            this.pnlTaskMng.MouseLeave += new System.EventHandler(this.pnlTaskMng_MouseLeave);
            this.pnlTaskMng.Click += new System.EventHandler(this.pnlTaskMng_Click);
            this.pnlTaskMng.MouseHover += new System.EventHandler(this.pnlTaskMng_MouseOver);
            // 
            // lblTaskMng
            // 
            this.lblTaskMng.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.lblTaskMng.BackColor = System.Drawing.Color.LightGray;
            this.lblTaskMng.Location = new System.Drawing.Point(29, 7);
            this.lblTaskMng.Name = "lblTaskMng";
            this.lblTaskMng.Size = new System.Drawing.Size(102, 16);
            this.lblTaskMng.TabIndex = 1;
            this.lblTaskMng.Text = "Task Manager";
            this.lblTaskMng.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblTaskMng.MouseLeave += new System.EventHandler(this.pnlTaskMng_MouseLeave);
            this.lblTaskMng.Click += new System.EventHandler(this.pnlTaskMng_Click);
            this.lblTaskMng.MouseHover += new System.EventHandler(this.pnlTaskMng_MouseOver);
            // 
            // pnlWeather
            // 
            this.pnlWeather.BackColor = System.Drawing.Color.LightGray;
            this.pnlWeather.Controls.Add(this.lblWeather);
            this.pnlWeather.Controls.Add(this.picWeather);
            this.pnlWeather.Location = new System.Drawing.Point(11, 92);
            this.pnlWeather.Name = "pnlWeather";
            this.pnlWeather.Size = new System.Drawing.Size(154, 33);
            this.pnlWeather.TabIndex = 6;
            this.pnlWeather.MouseLeave += new System.EventHandler(this.pnlWeather_MouseLeave);
            this.pnlWeather.Click += new System.EventHandler(this.pnlWeather_Click);
            this.pnlWeather.MouseHover += new System.EventHandler(this.pnlWeather_MouseOver);
            // 
            // lblWeather
            // 
            this.lblWeather.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.lblWeather.BackColor = System.Drawing.Color.LightGray;
            this.lblWeather.Location = new System.Drawing.Point(29, 7);
            this.lblWeather.Name = "lblWeather";
            this.lblWeather.Size = new System.Drawing.Size(102, 16);
            this.lblWeather.TabIndex = 1;
            this.lblWeather.Text = "Weather Report";
            this.lblWeather.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblWeather.MouseLeave += new System.EventHandler(this.pnlWeather_MouseLeave);
            this.lblWeather.Click += new System.EventHandler(this.pnlWeather_Click);
            this.lblWeather.MouseHover += new System.EventHandler(this.pnlWeather_MouseOver);
            // 
            // picWeather
            // 
            this.picWeather.BackColor = System.Drawing.Color.LightGray;
            this.picWeather.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picWeather.Image = global::prjWidgetManager.Properties.Resources.weather;
            this.picWeather.Location = new System.Drawing.Point(7, 7);
            this.picWeather.Name = "picWeather";
            this.picWeather.Size = new System.Drawing.Size(16, 16);
            this.picWeather.TabIndex = 0;
            this.picWeather.TabStop = false;
            this.picWeather.MouseLeave += new System.EventHandler(this.pnlWeather_MouseLeave);
            this.picWeather.Click += new System.EventHandler(this.pnlWeather_Click);
            this.picWeather.MouseHover += new System.EventHandler(this.pnlWeather_MouseOver);
            // 
            // lblPushMsg
            // 
            this.lblPushMsg.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.lblPushMsg.BackColor = System.Drawing.Color.LightGray;
            this.lblPushMsg.Location = new System.Drawing.Point(29, 7);
            this.lblPushMsg.Name = "lblPushMsg";
            this.lblPushMsg.Size = new System.Drawing.Size(102, 16);
            this.lblPushMsg.TabIndex = 1;
            this.lblPushMsg.Text = "Latest at PRISATRO";
            this.lblPushMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblPushMsg.MouseLeave += new System.EventHandler(this.pnlPushMsg_MouseLeave);
            this.lblPushMsg.Click += new System.EventHandler(this.pnlPushMsg_Click);
            this.lblPushMsg.MouseHover += new System.EventHandler(this.pnlPushMsg_MouseOver);
            // 
            // picPushMsg
            // 
            this.picPushMsg.BackColor = System.Drawing.Color.LightGray;
            this.picPushMsg.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picPushMsg.Image = global::prjWidgetManager.Properties.Resources.announcement;
            this.picPushMsg.Location = new System.Drawing.Point(7, 7);
            this.picPushMsg.Name = "picPushMsg";
            this.picPushMsg.Size = new System.Drawing.Size(16, 16);
            this.picPushMsg.TabIndex = 0;
            this.picPushMsg.TabStop = false;
            this.picPushMsg.MouseLeave += new System.EventHandler(this.pnlPushMsg_MouseLeave);
            this.picPushMsg.Click += new System.EventHandler(this.pnlPushMsg_Click);
            this.picPushMsg.MouseHover += new System.EventHandler(this.pnlPushMsg_MouseOver);
            // 
            // pnlPushMsg
            // 
            this.pnlPushMsg.BackColor = System.Drawing.Color.LightGray;
            this.pnlPushMsg.Controls.Add(this.lblPushMsg);
            this.pnlPushMsg.Controls.Add(this.picPushMsg);
            this.pnlPushMsg.Location = new System.Drawing.Point(11, 59);
            this.pnlPushMsg.Name = "pnlPushMsg";
            this.pnlPushMsg.Size = new System.Drawing.Size(154, 33);
            this.pnlPushMsg.TabIndex = 5;
            this.pnlPushMsg.MouseLeave += new System.EventHandler(this.pnlPushMsg_MouseLeave);
            this.pnlPushMsg.Click += new System.EventHandler(this.pnlPushMsg_Click);
            this.pnlPushMsg.MouseHover += new System.EventHandler(this.pnlPushMsg_MouseOver);
            // 
            // frmPRISATRODesktopWidgetMenu
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(10, 88, 169);
            this.BackgroundImage = global::prjWidgetManager.Properties.Resources.pou_up_bg;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.ClientSize = new System.Drawing.Size(175, 201);
            this.Controls.Add(this.pnlFacebook);
            this.Controls.Add(this.pnlTaskMng);
            this.Controls.Add(this.pnlWeather);
            this.Controls.Add(this.pnlPushMsg);
            this.Controls.Add(this.pnlRecent);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmPRISATRODesktopWidgetMenu";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.TopMost = true;
            this.Load += new System.EventHandler(this.frmWidgetManager_Load);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.frmWidgetManager_MouseDown);
            this.cmnuDesktopWidget.ResumeLayout(false);
            this.pnlRecent.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picRecent)).EndInit();
            this.pnlFacebook.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picFacebook)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picTaskMng)).EndInit();
            this.pnlTaskMng.ResumeLayout(false);
            this.pnlWeather.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.picWeather)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picPushMsg)).EndInit();
            this.pnlPushMsg.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.NotifyIcon nicoWidgetManager;
        private System.Windows.Forms.ContextMenuStrip cmnuDesktopWidget;
        private System.Windows.Forms.ToolStripMenuItem mnuRecentDocs;
        private System.Windows.Forms.ToolStripMenuItem mnuPushMessage;
        private System.Windows.Forms.ToolStripMenuItem mnuWeatherReport;
        private System.Windows.Forms.ToolStripMenuItem mnuTaskManager;
        private System.Windows.Forms.ToolStripMenuItem mnuFacebook;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem mnuExit;
        private System.Windows.Forms.Timer tmrCheckPushMessage;
        private System.Windows.Forms.Label lblRecent;
        private System.Windows.Forms.Panel pnlRecent;
        private System.Windows.Forms.PictureBox picRecent;
        private System.Windows.Forms.Panel pnlFacebook;
        private System.Windows.Forms.Label lblFacebook;
        private System.Windows.Forms.PictureBox picFacebook;
        private System.Windows.Forms.PictureBox picTaskMng;
        private System.Windows.Forms.Panel pnlTaskMng;
        private System.Windows.Forms.Label lblTaskMng;
        private System.Windows.Forms.Panel pnlWeather;
        private System.Windows.Forms.Label lblWeather;
        private System.Windows.Forms.PictureBox picWeather;
        private System.Windows.Forms.Label lblPushMsg;
        private System.Windows.Forms.PictureBox picPushMsg;
        private System.Windows.Forms.Panel pnlPushMsg;
    }
}

namespace FBNewsFeed
{
    partial class frmNewsFeed
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FBNewsFeed.frmNewsFeed));
            this.wbNewsFeed = new System.Windows.Forms.WebBrowser();
            this.picLoading = new System.Windows.Forms.PictureBox();
            this.lblFacebookLink = new System.Windows.Forms.LinkLabel();
            this.picRefresh = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.picLoading)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picRefresh)).BeginInit();
            this.SuspendLayout();
            // 
            // wbNewsFeed
            // 
            this.wbNewsFeed.Location = new System.Drawing.Point(32, 75);
            this.wbNewsFeed.MinimumSize = new System.Drawing.Size(20, 20);
            this.wbNewsFeed.Name = "wbNewsFeed";
            this.wbNewsFeed.ScrollBarsEnabled = false;
            this.wbNewsFeed.Size = new System.Drawing.Size(509, 272);
            this.wbNewsFeed.TabIndex = 2;
            this.wbNewsFeed.Visible = false;
            this.wbNewsFeed.Navigated += new System.Windows.Forms.WebBrowserNavigatedEventHandler(this.wbNewsFeed_Navigated);
            // 
            // picLoading
            // 
            this.picLoading.BackColor = System.Drawing.Color.Transparent;
            this.picLoading.Image = global::FBNewsFeed.Properties.Resources.loading;
            this.picLoading.Location = new System.Drawing.Point(196, 132);
            this.picLoading.Name = "picLoading";
            this.picLoading.Size = new System.Drawing.Size(162, 22);
            this.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.picLoading.TabIndex = 3;
            this.picLoading.TabStop = false;
            this.picLoading.UseWaitCursor = true;
            // 
            // lblFacebookLink
            // 
            this.lblFacebookLink.ActiveLinkColor = System.Drawing.Color.White;
            this.lblFacebookLink.AutoSize = true;
            this.lblFacebookLink.BackColor = System.Drawing.Color.Transparent;
            this.lblFacebookLink.ForeColor = System.Drawing.Color.White;
            this.lblFacebookLink.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline;
            this.lblFacebookLink.LinkColor = System.Drawing.Color.White;
            this.lblFacebookLink.Location = new System.Drawing.Point(29, 350);
            this.lblFacebookLink.Name = "lblFacebookLink";
            this.lblFacebookLink.Size = new System.Drawing.Size(96, 13);
            this.lblFacebookLink.TabIndex = 5;
            this.lblFacebookLink.TabStop = true;
            this.lblFacebookLink.Text = "Login to Facebook";
            this.lblFacebookLink.UseWaitCursor = true;
            this.lblFacebookLink.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lblFacebookLink_Click);
            // 
            // picRefresh
            // 
            this.picRefresh.BackColor = System.Drawing.Color.Transparent;
            this.picRefresh.BackgroundImage = global::FBNewsFeed.Properties.Resources.refresh;
            this.picRefresh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.picRefresh.Cursor = System.Windows.Forms.Cursors.Hand;
            this.picRefresh.Location = new System.Drawing.Point(491, 327);
            this.picRefresh.Name = "picRefresh";
            this.picRefresh.Size = new System.Drawing.Size(36, 46);
            this.picRefresh.TabIndex = 8;
            this.picRefresh.TabStop = false;
            this.picRefresh.Click += new System.EventHandler(this.picRefresh_Click);
            // 
            // frmNewsFeed
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(10)))), ((int)(((byte)(88)))), ((int)(((byte)(169)))));
            this.BackgroundImage = global::FBNewsFeed.Properties.Resources.bg_recent_feed1;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.ClientSize = new System.Drawing.Size(576, 437);
            this.Controls.Add(this.picRefresh);
            this.Controls.Add(this.lblFacebookLink);
            this.Controls.Add(this.picLoading);
            this.Controls.Add(this.wbNewsFeed);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.Name = "frmNewsFeed";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Facebook Newsfeed";
            this.TopMost = true;
            this.UseWaitCursor = true;
            this.Load += new System.EventHandler(this.frmNewsFeed_Load);
            this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.frmNewsFeed_MouseUp);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.frmNewsFeed_MouseDown);
            this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.frmNewsFeed_MouseMove);
            ((System.ComponentModel.ISupportInitialize)(this.picLoading)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picRefresh)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.WebBrowser wbNewsFeed;
        private System.Windows.Forms.PictureBox picLoading;
        private System.Windows.Forms.LinkLabel lblFacebookLink;
        private System.Windows.Forms.PictureBox picRefresh;
    }
}

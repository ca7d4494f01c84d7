namespace FBNewsFeed
{
    partial class frmFbLogin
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

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmFbLogin));
            this.wbFbLogin = new System.Windows.Forms.WebBrowser();
            this.picLoading = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.picLoading)).BeginInit();
            this.SuspendLayout();
            // 
            // wbFbLogin
            // 
            this.wbFbLogin.Location = new System.Drawing.Point(13, 29);
            this.wbFbLogin.MinimumSize = new System.Drawing.Size(20, 20);
            this.wbFbLogin.Name = "wbFbLogin";
            this.wbFbLogin.ScrollBarsEnabled = false;
            this.wbFbLogin.Size = new System.Drawing.Size(548, 336);
            this.wbFbLogin.TabIndex = 0;
            this.wbFbLogin.Visible = false;
            this.wbFbLogin.Navigated += new System.Windows.Forms.WebBrowserNavigatedEventHandler(this.wbFbLogin_Navigated);
            // 
            // picLoading
            // 
            this.picLoading.BackColor = System.Drawing.Color.Transparent;
            this.picLoading.Image = global::FBNewsFeed.Properties.Resources.loading;
            this.picLoading.Location = new System.Drawing.Point(194, 95);
            this.picLoading.Name = "picLoading";
            this.picLoading.Size = new System.Drawing.Size(162, 22);
            this.picLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.picLoading.TabIndex = 1;
            this.picLoading.TabStop = false;
            this.picLoading.UseWaitCursor = true;
            // 
            // frmFbLogin
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(10, 88, 169);
            this.BackgroundImage = global::FBNewsFeed.Properties.Resources.facebook_login;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.ClientSize = new System.Drawing.Size(573, 430);
            this.Controls.Add(this.picLoading);
            this.Controls.Add(this.wbFbLogin);
            this.DoubleBuffered = true;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.Name = "frmFbLogin";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Facebook Newsfeed";
            this.TopMost = true;
            this.UseWaitCursor = true;
            this.Load += new System.EventHandler(this.frmFbLogin_Load);
            this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.frmFbLogin_MouseUp);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.frmFbLogin_MouseDown);
            this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.frmFbLogin_MouseMove);
            ((System.ComponentModel.ISupportInitialize)(this.picLoading)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.WebBrowser wbFbLogin;
        private System.Windows.Forms.PictureBox picLoading;
    }
}

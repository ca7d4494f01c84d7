using System;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Design;


namespace prjPRISATROPushMessage
{
    partial class frmPushMessage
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPushMessage));
            this.tmrPushMessageCheck = new System.Windows.Forms.Timer(this.components);
            this.wbPRISATROPushMessage = new System.Windows.Forms.WebBrowser();
            this.SuspendLayout();
            // 
            // tmrPushMessageCheck
            // 
            this.tmrPushMessageCheck.Enabled = true;
            this.tmrPushMessageCheck.Interval = 7200000;
            this.tmrPushMessageCheck.Tick += new System.EventHandler(this.tmrPushMessageCheck_Tick);
            // 
            // wbPRISATROPushMessage
            // 
            this.wbPRISATROPushMessage.Location = new System.Drawing.Point(12, 78);            
            this.wbPRISATROPushMessage.MinimumSize = new System.Drawing.Size(20, 20);
            this.wbPRISATROPushMessage.Name = "wbPRISATROPushMessage";
            this.wbPRISATROPushMessage.ScrollBarsEnabled = false;
            this.wbPRISATROPushMessage.Size = new System.Drawing.Size(332, 154);
            this.wbPRISATROPushMessage.TabIndex = 0;
            // 
            // frmPushMessage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackgroundImage = global::prjPRISATROPushMessage.Properties.Resources.latest_at_prisatro;
            this.ClientSize = new System.Drawing.Size(356, 299);            
            this.Controls.Add(this.wbPRISATROPushMessage);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPushMessage";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Latest at PRISATRO";
            this.TopMost = true;
            this.Load += new System.EventHandler(this.frmPushMessage_Load);
            this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.frmPushMessage_MouseUp);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.frmPushMessage_MouseDown);
            this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.frmPushMessage_MouseMove);
            this.ResumeLayout(false);

        }
        #endregion

        private Timer tmrPushMessageCheck;

        private WebBrowser wbPRISATROPushMessage;
    }
}

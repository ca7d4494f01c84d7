namespace prjPRISATROWeatherReport
{
    partial class frmWeatherReport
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmWeatherReport));
            this.lblLocation = new System.Windows.Forms.Label();
            this.lblTemperature = new System.Windows.Forms.Label();
            this.lblCondition = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // lblLocation
            // 
            this.lblLocation.BackColor = System.Drawing.Color.Transparent;
            this.lblLocation.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold);
            this.lblLocation.ForeColor = System.Drawing.Color.White;
            this.lblLocation.Location = new System.Drawing.Point(12, 78);
            this.lblLocation.Name = "lblLocation";
            this.lblLocation.Size = new System.Drawing.Size(332, 60);
            this.lblLocation.TabIndex = 0;
            // 
            // lblTemperature
            // 
            this.lblTemperature.BackColor = System.Drawing.Color.Transparent;
            this.lblTemperature.Font = new System.Drawing.Font("Tahoma", 20F, System.Drawing.FontStyle.Bold);
            this.lblTemperature.ForeColor = System.Drawing.Color.White;
            this.lblTemperature.Location = new System.Drawing.Point(12, 140);
            this.lblTemperature.Name = "lblTemperature";
            this.lblTemperature.Size = new System.Drawing.Size(332, 40);
            this.lblTemperature.TabIndex = 1;
            // 
            // lblCondition
            // 
            this.lblCondition.BackColor = System.Drawing.Color.Transparent;
            this.lblCondition.Font = new System.Drawing.Font("Tahoma", 12F);
            this.lblCondition.ForeColor = System.Drawing.Color.White;
            this.lblCondition.Location = new System.Drawing.Point(12, 190);
            this.lblCondition.Name = "lblCondition";
            this.lblCondition.Size = new System.Drawing.Size(332, 40);
            this.lblCondition.TabIndex = 2;
            // 
            // frmWeatherReport
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackgroundImage = global::prjPRISATROWeatherReport.Properties.Resources.weather_report;
            this.ClientSize = new System.Drawing.Size(356, 299);
            this.Controls.Add(this.lblLocation);
            this.Controls.Add(this.lblTemperature);
            this.Controls.Add(this.lblCondition);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmWeatherReport";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Weather Report";
            this.TopMost = true;
            this.Load += new System.EventHandler(this.frmWeatherReport_Load);
            this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.frmWeatherReport_MouseUp);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.frmWeatherReport_MouseDown);
            this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.frmWeatherReport_MouseMove);
            this.ResumeLayout(false);

        }
        #endregion

        private System.Windows.Forms.Label lblLocation;
        private System.Windows.Forms.Label lblTemperature;
        private System.Windows.Forms.Label lblCondition;
    }
}

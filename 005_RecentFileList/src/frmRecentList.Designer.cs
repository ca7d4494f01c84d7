namespace RecentFileList
{
    partial class frmRecentList
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.DataGridView dgRecentList;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmRecentList));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.dgRecentList = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)(this.dgRecentList)).BeginInit();
            this.SuspendLayout();
            // 
            // dgRecentList
            //             
            this.dgRecentList.AllowUserToAddRows = false;
            this.dgRecentList.AllowUserToDeleteRows = false;
            this.dgRecentList.AllowUserToResizeColumns = false;
            this.dgRecentList.AllowUserToResizeRows = false;
            this.dgRecentList.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells;
            this.dgRecentList.BackgroundColor = System.Drawing.Color.FromArgb(((int)(((byte)(45)))), ((int)(((byte)(117)))), ((int)(((byte)(188)))));
            this.dgRecentList.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgRecentList.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal;
            this.dgRecentList.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None;
            this.dgRecentList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.dgRecentList.ColumnHeadersVisible = false;
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.Padding = new System.Windows.Forms.Padding(2, 5, 2, 5);
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(10)))), ((int)(((byte)(88)))), ((int)(((byte)(169)))));
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgRecentList.DefaultCellStyle = dataGridViewCellStyle1;            
            this.dgRecentList.GridColor = System.Drawing.Color.FromArgb(((int)(((byte)(45)))), ((int)(((byte)(117)))), ((int)(((byte)(188)))));
            this.dgRecentList.Location = new System.Drawing.Point(24, 82);
            this.dgRecentList.Name = "dgRecentList";
            this.dgRecentList.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None;
            this.dgRecentList.RowHeadersVisible = false;
            this.dgRecentList.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgRecentList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgRecentList.Size = new System.Drawing.Size(451, 301);
            this.dgRecentList.TabIndex = 0;
            this.dgRecentList.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.dgRecentList_CellPainting);
            this.dgRecentList.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgRecentList_CellContentClick);
            // 
            // frmRecentList
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(10)))), ((int)(((byte)(88)))), ((int)(((byte)(169)))));
            this.BackgroundImage = global::RecentFileList.Properties.Resources.my_recent_files;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.ClientSize = new System.Drawing.Size(498, 465);
            this.Controls.Add(this.dgRecentList);
            this.DoubleBuffered = true;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmRecentList";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Recent Documents";
            this.TopMost = true;
            this.Load += new System.EventHandler(this.frmRecentList_Load);
            this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.frmRecentList_MouseUp);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.frmRecentList_MouseDown);
            this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.frmRecentList_MouseMove);
            ((System.ComponentModel.ISupportInitialize)(this.dgRecentList)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion
    }
}

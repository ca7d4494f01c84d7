<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCategory
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstCategory = New System.Windows.Forms.ListBox()
        Me.txtCategory = New System.Windows.Forms.TextBox()
        Me.picAdd = New System.Windows.Forms.PictureBox()
        Me.picEdit = New System.Windows.Forms.PictureBox()
        Me.picDelete = New System.Windows.Forms.PictureBox()
        Me.picBackup = New System.Windows.Forms.PictureBox()
        Me.picRestore = New System.Windows.Forms.PictureBox()
        Me.picExport = New System.Windows.Forms.PictureBox()
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRestore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstCategory
        '
        Me.lstCategory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstCategory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCategory.FormattingEnabled = True
        Me.lstCategory.ItemHeight = 14
        Me.lstCategory.Location = New System.Drawing.Point(19, 106)
        Me.lstCategory.Name = "lstCategory"
        Me.lstCategory.Size = New System.Drawing.Size(293, 70)
        Me.lstCategory.TabIndex = 1
        '
        'txtCategory
        '
        Me.txtCategory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCategory.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCategory.Location = New System.Drawing.Point(19, 85)
        Me.txtCategory.MaxLength = 30
        Me.txtCategory.Name = "txtCategory"
        Me.txtCategory.Size = New System.Drawing.Size(293, 14)
        Me.txtCategory.TabIndex = 0
        '
        'picAdd
        '
        Me.picAdd.Image = My.Resources.Resources.tm_add_task
        Me.picAdd.Location = New System.Drawing.Point(19, 43)
        Me.picAdd.Name = "picAdd"
        Me.picAdd.Size = New System.Drawing.Size(35, 34)
        Me.picAdd.TabIndex = 2
        Me.picAdd.TabStop = False
        '
        'picEdit
        '
        Me.picEdit.Image = My.Resources.Resources.tm_edit_txk
        Me.picEdit.Location = New System.Drawing.Point(61, 43)
        Me.picEdit.Name = "picEdit"
        Me.picEdit.Size = New System.Drawing.Size(35, 34)
        Me.picEdit.TabIndex = 3
        Me.picEdit.TabStop = False
        '
        'picDelete
        '
        Me.picDelete.Image = My.Resources.Resources.tm_delete
        Me.picDelete.Location = New System.Drawing.Point(103, 43)
        Me.picDelete.Name = "picDelete"
        Me.picDelete.Size = New System.Drawing.Size(35, 34)
        Me.picDelete.TabIndex = 4
        Me.picDelete.TabStop = False
        '
        'picBackup
        '
        Me.picBackup.Image = My.Resources.Resources.tm_backup
        Me.picBackup.Location = New System.Drawing.Point(3, 193)
        Me.picBackup.Name = "picBackup"
        Me.picBackup.Size = New System.Drawing.Size(109, 32)
        Me.picBackup.TabIndex = 5
        Me.picBackup.TabStop = False
        '
        'picRestore
        '
        Me.picRestore.Image = My.Resources.Resources.tm_restore_021
        Me.picRestore.Location = New System.Drawing.Point(111, 193)
        Me.picRestore.Name = "picRestore"
        Me.picRestore.Size = New System.Drawing.Size(109, 32)
        Me.picRestore.TabIndex = 6
        Me.picRestore.TabStop = False
        '
        'picExport
        '
        Me.picExport.Image = My.Resources.Resources.tm_exp_task
        Me.picExport.Location = New System.Drawing.Point(221, 193)
        Me.picExport.Name = "picExport"
        Me.picExport.Size = New System.Drawing.Size(108, 32)
        Me.picExport.TabIndex = 7
        Me.picExport.TabStop = False
        '
        'frmCategory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.BackgroundImage = My.Resources.Resources.tm_category_bg
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(332, 229)
        Me.Controls.Add(Me.txtCategory)
        Me.Controls.Add(Me.lstCategory)
        Me.Controls.Add(Me.picExport)
        Me.Controls.Add(Me.picRestore)
        Me.Controls.Add(Me.picBackup)
        Me.Controls.Add(Me.picDelete)
        Me.Controls.Add(Me.picEdit)
        Me.Controls.Add(Me.picAdd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCategory"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tools"
        Me.TopMost = True
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBackup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRestore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstCategory As System.Windows.Forms.ListBox
    Friend WithEvents txtCategory As System.Windows.Forms.TextBox
    Friend WithEvents picAdd As System.Windows.Forms.PictureBox
    Friend WithEvents picEdit As System.Windows.Forms.PictureBox
    Friend WithEvents picDelete As System.Windows.Forms.PictureBox
    Friend WithEvents picBackup As System.Windows.Forms.PictureBox
    Friend WithEvents picRestore As System.Windows.Forms.PictureBox
    Friend WithEvents picExport As System.Windows.Forms.PictureBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskManager
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cmbCategory = New System.Windows.Forms.ComboBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDueDate = New System.Windows.Forms.Label()
        Me.dtpDueDate = New System.Windows.Forms.DateTimePicker()
        Me.lblReminder = New System.Windows.Forms.Label()
        Me.cmbReminder = New System.Windows.Forms.ComboBox()
        Me.dtpReminder = New System.Windows.Forms.DateTimePicker()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.picAdd = New System.Windows.Forms.PictureBox()
        Me.picEdit = New System.Windows.Forms.PictureBox()
        Me.picDelete = New System.Windows.Forms.PictureBox()
        Me.picTools = New System.Windows.Forms.PictureBox()
        Me.picHelp = New System.Windows.Forms.PictureBox()
        Me.grdTasks = New System.Windows.Forms.DataGridView()
        Me.tmrReminder = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTools, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSubject
        '
        Me.lblSubject.BackColor = System.Drawing.Color.Transparent
        Me.lblSubject.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.ForeColor = System.Drawing.Color.White
        Me.lblSubject.Location = New System.Drawing.Point(20, 45)
        Me.lblSubject.Size = New System.Drawing.Size(90, 14)
        Me.lblSubject.Text = "Subject"
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.TabIndex = 0
        '
        'txtSubject
        '
        Me.txtSubject.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubject.Location = New System.Drawing.Point(20, 60)
        Me.txtSubject.MaxLength = 100
        Me.txtSubject.Size = New System.Drawing.Size(300, 20)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.TabIndex = 1
        '
        'lblCategory
        '
        Me.lblCategory.BackColor = System.Drawing.Color.Transparent
        Me.lblCategory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategory.ForeColor = System.Drawing.Color.White
        Me.lblCategory.Location = New System.Drawing.Point(340, 45)
        Me.lblCategory.Size = New System.Drawing.Size(90, 14)
        Me.lblCategory.Text = "Category"
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.TabIndex = 2
        '
        'cmbCategory
        '
        Me.cmbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategory.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCategory.FormattingEnabled = True
        Me.cmbCategory.Location = New System.Drawing.Point(340, 60)
        Me.cmbCategory.Size = New System.Drawing.Size(130, 21)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(480, 45)
        Me.lblStatus.Size = New System.Drawing.Size(90, 14)
        Me.lblStatus.Text = "Status"
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.TabIndex = 4
        '
        'cmbStatus
        '
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.Location = New System.Drawing.Point(480, 60)
        Me.cmbStatus.Size = New System.Drawing.Size(140, 21)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.TabIndex = 5
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.Transparent
        Me.lblStartDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.White
        Me.lblStartDate.Location = New System.Drawing.Point(20, 88)
        Me.lblStartDate.Size = New System.Drawing.Size(90, 14)
        Me.lblStartDate.Text = "Start Date"
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.TabIndex = 6
        '
        'dtpStartDate
        '
        Me.dtpStartDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpStartDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartDate.Location = New System.Drawing.Point(20, 103)
        Me.dtpStartDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.TabIndex = 7
        '
        'lblDueDate
        '
        Me.lblDueDate.BackColor = System.Drawing.Color.Transparent
        Me.lblDueDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDueDate.ForeColor = System.Drawing.Color.White
        Me.lblDueDate.Location = New System.Drawing.Point(150, 88)
        Me.lblDueDate.Size = New System.Drawing.Size(90, 14)
        Me.lblDueDate.Text = "Due Date"
        Me.lblDueDate.Name = "lblDueDate"
        Me.lblDueDate.TabIndex = 8
        '
        'dtpDueDate
        '
        Me.dtpDueDate.CustomFormat = "dd-MMM-yyyy"
        Me.dtpDueDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDueDate.Location = New System.Drawing.Point(150, 103)
        Me.dtpDueDate.Size = New System.Drawing.Size(110, 20)
        Me.dtpDueDate.Name = "dtpDueDate"
        Me.dtpDueDate.TabIndex = 9
        '
        'lblReminder
        '
        Me.lblReminder.BackColor = System.Drawing.Color.Transparent
        Me.lblReminder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReminder.ForeColor = System.Drawing.Color.White
        Me.lblReminder.Location = New System.Drawing.Point(280, 88)
        Me.lblReminder.Size = New System.Drawing.Size(90, 14)
        Me.lblReminder.Text = "Reminder"
        Me.lblReminder.Name = "lblReminder"
        Me.lblReminder.TabIndex = 10
        '
        'cmbReminder
        '
        Me.cmbReminder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReminder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbReminder.FormattingEnabled = True
        Me.cmbReminder.Location = New System.Drawing.Point(280, 103)
        Me.cmbReminder.Size = New System.Drawing.Size(90, 21)
        Me.cmbReminder.Name = "cmbReminder"
        Me.cmbReminder.TabIndex = 11
        '
        'dtpReminder
        '
        Me.dtpReminder.CustomFormat = "dd-MMM-yyyy HH:mm"
        Me.dtpReminder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpReminder.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpReminder.Location = New System.Drawing.Point(380, 103)
        Me.dtpReminder.Size = New System.Drawing.Size(150, 20)
        Me.dtpReminder.Name = "dtpReminder"
        Me.dtpReminder.TabIndex = 12
        '
        'lblNotes
        '
        Me.lblNotes.BackColor = System.Drawing.Color.Transparent
        Me.lblNotes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotes.ForeColor = System.Drawing.Color.White
        Me.lblNotes.Location = New System.Drawing.Point(20, 131)
        Me.lblNotes.Size = New System.Drawing.Size(90, 14)
        Me.lblNotes.Text = "Notes"
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.TabIndex = 13
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(20, 146)
        Me.txtNotes.MaxLength = 255
        Me.txtNotes.Multiline = True
        Me.txtNotes.Size = New System.Drawing.Size(600, 40)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.TabIndex = 14
        '
        'picAdd
        '
        Me.picAdd.Image = My.Resources.Resources.tm_add_task
        Me.picAdd.Location = New System.Drawing.Point(20, 194)
        Me.picAdd.Size = New System.Drawing.Size(35, 34)
        Me.picAdd.TabStop = False
        Me.picAdd.Name = "picAdd"
        Me.picAdd.TabIndex = 15
        '
        'picEdit
        '
        Me.picEdit.Image = My.Resources.Resources.tm_edit_txk
        Me.picEdit.Location = New System.Drawing.Point(62, 194)
        Me.picEdit.Size = New System.Drawing.Size(35, 34)
        Me.picEdit.TabStop = False
        Me.picEdit.Name = "picEdit"
        Me.picEdit.TabIndex = 16
        '
        'picDelete
        '
        Me.picDelete.Image = My.Resources.Resources.tm_delete
        Me.picDelete.Location = New System.Drawing.Point(104, 194)
        Me.picDelete.Size = New System.Drawing.Size(35, 34)
        Me.picDelete.TabStop = False
        Me.picDelete.Name = "picDelete"
        Me.picDelete.TabIndex = 17
        '
        'picTools
        '
        Me.picTools.Image = My.Resources.Resources.tm_tools
        Me.picTools.Location = New System.Drawing.Point(543, 194)
        Me.picTools.Size = New System.Drawing.Size(35, 34)
        Me.picTools.TabStop = False
        Me.picTools.Name = "picTools"
        Me.picTools.TabIndex = 18
        '
        'picHelp
        '
        Me.picHelp.Image = My.Resources.Resources.tm_help
        Me.picHelp.Location = New System.Drawing.Point(585, 194)
        Me.picHelp.Size = New System.Drawing.Size(35, 34)
        Me.picHelp.TabStop = False
        Me.picHelp.Name = "picHelp"
        Me.picHelp.TabIndex = 19
        '
        'grdTasks
        '
        Me.grdTasks.AllowUserToAddRows = False
        Me.grdTasks.AllowUserToDeleteRows = False
        Me.grdTasks.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.grdTasks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdTasks.Location = New System.Drawing.Point(20, 236)
        Me.grdTasks.MultiSelect = False
        Me.grdTasks.Name = "grdTasks"
        Me.grdTasks.ReadOnly = True
        Me.grdTasks.RowHeadersVisible = False
        Me.grdTasks.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTasks.Size = New System.Drawing.Size(600, 226)
        Me.grdTasks.TabIndex = 20
        '
        'tmrReminder
        '

        Me.tmrReminder.Interval = 15000
        '
        'frmTaskManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.BackgroundImage = My.Resources.Resources.tm_task_manager_bg
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.grdTasks)
        Me.Controls.Add(Me.lblSubject)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.lblCategory)
        Me.Controls.Add(Me.cmbCategory)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblDueDate)
        Me.Controls.Add(Me.dtpDueDate)
        Me.Controls.Add(Me.lblReminder)
        Me.Controls.Add(Me.cmbReminder)
        Me.Controls.Add(Me.dtpReminder)
        Me.Controls.Add(Me.lblNotes)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.picAdd)
        Me.Controls.Add(Me.picEdit)
        Me.Controls.Add(Me.picDelete)
        Me.Controls.Add(Me.picTools)
        Me.Controls.Add(Me.picHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmTaskManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SolviNo Task Manager"
        CType(Me.picAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTools, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblCategory As System.Windows.Forms.Label
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDueDate As System.Windows.Forms.Label
    Friend WithEvents dtpDueDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblReminder As System.Windows.Forms.Label
    Friend WithEvents cmbReminder As System.Windows.Forms.ComboBox
    Friend WithEvents dtpReminder As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents picAdd As System.Windows.Forms.PictureBox
    Friend WithEvents picEdit As System.Windows.Forms.PictureBox
    Friend WithEvents picDelete As System.Windows.Forms.PictureBox
    Friend WithEvents picTools As System.Windows.Forms.PictureBox
    Friend WithEvents picHelp As System.Windows.Forms.PictureBox
    Friend WithEvents grdTasks As System.Windows.Forms.DataGridView
    Friend WithEvents tmrReminder As System.Windows.Forms.Timer
End Class

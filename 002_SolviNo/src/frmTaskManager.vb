Imports ADODB

''' <summary>
''' SolviNo's main window: lists the tasks, adds, edits and deletes them, raises their reminders and
''' opens Tools and Help. The other forms reach it by its class name, so the members they call are
''' Shared and act on the window on screen, whichever code created it.
''' </summary>
Public Class frmTaskManager
    ''' <summary>
    ''' Opened in Load and used only by LoadTasks for the grid's Recordset. All other reads and
    ''' writes go through Query and Execute, each on a short-lived OleDb connection built from the
    ''' same string.
    ''' </summary>
    Dim conn As New Connection
    Dim strExeLocation As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
    ''' <summary>
    ''' The database is TaskDetails.mdb in the exe's folder, so the file must sit beside the
    ''' program.
    ''' </summary>
    Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strExeLocation & "\TaskDetails.mdb"
    ''' <summary>
    ''' The close glyph: a mouse-down inside this 10 by 10 area at (617,10) in form coordinates
    ''' closes the window, and a press anywhere else starts a drag.
    ''' </summary>
    Dim rctCloseImage As Rectangle = New Rectangle(617, 10, 10, 10)
    ' TaskId of the task loaded into the fields by a click on its row; 0 while none is.
    Dim SelectedTaskId As Integer

    ' The task manager window on screen; Nothing while none is loaded.
    Private Shared openWindow As frmTaskManager

    ' The reminder that came due, read by frmReminder when it loads.
    Public Shared ReminderTaskId As Double
    ''' <summary>
    ''' Set per due row by tmrReminder_Tick just before that row's frmReminder is shown.
    ''' </summary>
    Public Shared ReminderId As Double
    Public Shared ReminderType As String
    Public Shared ReminderDateTime As DateTime

    ''' <summary>
    ''' Inner joins leave out any task whose CategoryId or StatusId has no row in its master table.
    ''' Tasks due on the same day are listed by TaskId. The column names must match the fields
    ''' PopulateFlexGrid reads.
    ''' </summary>
    Const TaskListSQL As String = "SELECT [Taskmaster].[DueDate],[Taskmaster].[Subject], [CategoryMaster].[Category], [StatusMaster].[Status], [Taskmaster].[Reminder], [TaskMaster].[TaskId] FROM StatusMaster INNER JOIN (CategoryMaster INNER JOIN Taskmaster ON [CategoryMaster].[CategoryId]=[Taskmaster].[CategoryId]) ON [StatusMaster].[StatusID]=[Taskmaster].[StatusId] order by [Taskmaster].[DueDate],[TaskMaster].[TaskId]"

#Region "       Component Loading"

    Private Sub frmTaskManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set before anything else, so the Shared members called below (populateCategory,
        ' clearForm) act on this window.
        openWindow = Me
        Try
            conn.Open(sConnString)
            ' Index 0, "Off", is what clearForm selects, and SaveTask stores no reminder row for
            ' it. The chosen text is stored as it is in TaskMaster.Reminder.
            cmbReminder.Items.AddRange(New Object() {"Off", "Daily", "Weekly", "Monthly", "Yearly"})
            ' Ordered by StatusId, so clearForm's index 0 picks the status with the lowest id.
            FillList(cmbStatus, "SELECT StatusId AS ID, Status AS Name FROM StatusMaster ORDER BY StatusId")
            populateCategory()
            LoadTasks()
            ' Runs after the lists are filled, so index 0 exists for it to select.
            clearForm()
            ' Started last, so if any earlier step throws, the window shows the message and no
            ' reminders are raised.
            tmrReminder.Start()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmTaskManager_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        tmrReminder.Stop()
        ' Clears the reference only if it still points at this window, so closing an older window
        ' does not detach a newer one. While it is Nothing, the Shared members do nothing.
        If openWindow Is Me Then
            openWindow = Nothing
        End If
    End Sub

#End Region

#Region "       Members the other forms call"

    ''' <summary>
    ''' The task list of the window on screen; Nothing while none is.
    ''' </summary>
    Public Shared ReadOnly Property DataGridView1() As DataGridView
        Get
            ' The ?. operator gives Nothing when no window is open, instead of throwing.
            Return openWindow?.grdTasks
        End Get
    End Property

    ''' <summary>
    ''' Fills the grid from a Recordset of DueDate, Subject, Category, Status, Reminder and TaskId;
    ''' does nothing without a grid.
    ''' </summary>
    Public Shared Sub PopulateFlexGrid(ByVal grid As DataGridView, ByVal rs As Recordset)
        If grid Is Nothing Then Return
        ' Columns are built only on the first fill, and later fills reuse them. TaskId stays
        ' hidden but is read by grdTasks_CellClick.
        If grid.Columns.Count = 0 Then
            grid.Columns.Add("DueDate", "Due Date")
            grid.Columns.Add("Subject", "Subject")
            grid.Columns.Add("Category", "Category")
            grid.Columns.Add("Status", "Status")
            grid.Columns.Add("Reminder", "Reminder")
            grid.Columns.Add("TaskId", "TaskId")
            grid.Columns("Subject").Width = 200
            grid.Columns("TaskId").Visible = False
        End If
        ' Old rows are cleared, so a reload replaces the list. The loop reads the Recordset
        ' forward to EOF, and the caller closes it.
        grid.Rows.Clear()
        Do While Not rs.EOF
            ' The due date becomes text such as 24-Dec-2026. The hidden TaskId cell keeps each
            ' row's key.
            grid.Rows.Add(Format(rs.Fields("DueDate").Value, "dd-MMM-yyyy"), rs.Fields("Subject").Value, rs.Fields("Category").Value, rs.Fields("Status").Value, rs.Fields("Reminder").Value, rs.Fields("TaskId").Value)
            rs.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Empties the fields of the window on screen, ready for a new task.
    ''' </summary>
    Public Shared Sub clearForm()
        If openWindow Is Nothing Then Return
        With openWindow
            .SelectedTaskId = 0
            .txtSubject.Text = ""
            .txtNotes.Text = ""
            .dtpStartDate.Value = Today
            .dtpDueDate.Value = Today
            .dtpReminder.Value = Now
            .cmbReminder.SelectedIndex = 0
            ' Index 0 is set only when the list has items, since that index is out of range on an
            ' empty list. Index -1 leaves nothing selected, and SaveTask then refuses to save.
            .cmbStatus.SelectedIndex = If(.cmbStatus.Items.Count > 0, 0, -1)
            .cmbCategory.SelectedIndex = If(.cmbCategory.Items.Count > 0, 0, -1)
            ' With no row highlighted and SelectedTaskId back at 0, Edit and Delete need a new row
            ' click.
            .grdTasks.ClearSelection()
        End With
    End Sub

    ''' <summary>
    ''' Reloads the category drop-down of the window on screen.
    ''' </summary>
    Public Shared Sub populateCategory()
        If openWindow Is Nothing Then Return
        ' Categories are sorted by name, while statuses follow StatusId.
        openWindow.FillList(openWindow.cmbCategory, "SELECT CategoryId AS ID, Category AS Name FROM CategoryMaster ORDER BY Category")
    End Sub

#End Region

#Region "       Database"

    Private Sub LoadTasks()
        Dim rs As New Recordset
        ' The Recordset uses the ADODB connection opened in Load, so LoadTasks requires that Open
        ' to have succeeded.
        rs.Open(TaskListSQL, conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        PopulateFlexGrid(grdTasks, rs)
        rs.Close()
    End Sub

    Private Sub FillList(ByVal list As ComboBox, ByVal sSQL As String)
        list.Items.Clear()
        For Each row As DataRow In Query(sSQL).Rows
            ' The SQL must alias its columns ID and Name. SelectItem and SaveTask read the ID back
            ' from each item.
            list.Items.Add(New ListItem(CInt(row("ID")), CStr(row("Name"))))
        Next
    End Sub

    ' The values are bound to the ? marks in their order.
    Private Function NewCommand(ByVal sSQL As String, ByVal cnn As OleDb.OleDbConnection, ByVal values() As Object) As OleDb.OleDbCommand
        Dim cmd As New OleDb.OleDbCommand(sSQL, cnn)
        For Each value As Object In values
            ' Every parameter has the same name, and AddWithValue takes each parameter's type from
            ' the value's .NET type.
            cmd.Parameters.AddWithValue("?", value)
        Next
        Return cmd
    End Function

    Private Function Query(ByVal sSQL As String, ByVal ParamArray values() As Object) As DataTable
        Using cnn As New OleDb.OleDbConnection(sConnString)
            Using adapter As New OleDb.OleDbDataAdapter()
                adapter.SelectCommand = NewCommand(sSQL, cnn, values)
                Dim ds As New DataSet
                ' Fill opens and closes the connection itself. The table survives the Using blocks
                ' that dispose the connection.
                adapter.Fill(ds)
                Return ds.Tables(0)
            End Using
        End Using
    End Function

    Private Function Execute(ByVal sSQL As String, ByVal ParamArray values() As Object) As Integer
        Using cnn As New OleDb.OleDbConnection(sConnString)
            cnn.Open()
            Using cmd As OleDb.OleDbCommand = NewCommand(sSQL, cnn, values)
                ' Returns the number of rows affected, which the callers here do not use.
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

#End Region

#Region "       Tasks"

    Private Sub picAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAdd.Click
        ' TaskId 0 tells SaveTask to insert a new task.
        SaveTask(0)
    End Sub

    Private Sub picEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEdit.Click
        ' Only a task loaded by a row click can be edited; otherwise the click does nothing.
        If SelectedTaskId <> 0 Then
            SaveTask(SelectedTaskId)
        End If
    End Sub

    ''' <summary>
    ''' Adds a task (TaskId 0) or stores the fields over the task with that TaskId, with its
    ''' reminder. An empty subject or no category does nothing.
    ''' </summary>
    Private Sub SaveTask(ByVal TaskId As Integer)
        ' A subject of only spaces counts as empty. The save is refused without a message, and
        ' focus returns to the subject box.
        If txtSubject.Text.Trim = "" Or cmbCategory.SelectedItem Is Nothing Or cmbStatus.SelectedItem Is Nothing Then
            txtSubject.Focus()
            Return
        End If
        Try
            ' The order matches the INSERT column list and the first seven ? marks of the UPDATE.
            ' Both dates are cut to their day, while the reminder keeps its time.
            Dim values() As Object = {txtSubject.Text.Trim, dtpStartDate.Value.Date, dtpDueDate.Value.Date, CType(cmbCategory.SelectedItem, ListItem).ID, CType(cmbStatus.SelectedItem, ListItem).ID, cmbReminder.Text, txtNotes.Text}
            If TaskId = 0 Then
                Execute("INSERT INTO TaskMaster (Subject, StartDate, DueDate, CategoryId, StatusId, Reminder, Notes) VALUES (?, ?, ?, ?, ?, ?, ?)", values)
                ' The new task's id is taken as the largest TaskId right after the insert, and the
                ' reminder row is keyed by it.
                TaskId = CInt(Query("SELECT MAX(TaskId) AS TaskId FROM TaskMaster").Rows(0)("TaskId"))
            Else
                ' TaskId is appended as the eighth value, for the WHERE clause.
                Execute("UPDATE TaskMaster SET Subject = ?, StartDate = ?, DueDate = ?, CategoryId = ?, StatusId = ?, Reminder = ?, Notes = ? WHERE TaskId = ?", values.Concat({TaskId}).ToArray())
            End If
            ' Any earlier reminder rows of the task are removed first. A save therefore leaves at
            ' most one row, and none when the reminder is Off.
            Execute("DELETE FROM ReminderMaster WHERE TaskId = ?", TaskId)
            If cmbReminder.Text <> "Off" Then
                ' The row holds the type text and the full date and time, for example Weekly at
                ' 23-Dec-2026 9:30. The timer raises it once that moment has passed.
                Execute("INSERT INTO ReminderMaster (TaskId, ReminderType, ReminderDateTime) VALUES (?, ?, ?)", TaskId, cmbReminder.Text, dtpReminder.Value)
            End If
            ' clearForm also resets SelectedTaskId to 0 after the save.
            LoadTasks()
            clearForm()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub picDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDelete.Click
        If SelectedTaskId = 0 Then Return
        Try
            ' The task's reminder rows are deleted before the task itself, since they refer to it
            ' by TaskId.
            Execute("DELETE FROM ReminderMaster WHERE TaskId = ?", SelectedTaskId)
            Execute("DELETE FROM TaskMaster WHERE TaskId = ?", SelectedTaskId)
            LoadTasks()
            clearForm()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Loads the clicked task into the fields, ready to be edited or deleted.
    Private Sub grdTasks_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTasks.CellClick
        ' A click on the header row gives RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Return
        Try
            Dim TaskId As Integer = CInt(grdTasks.Rows(e.RowIndex).Cells("TaskId").Value)
            ' The full task is read from the database, because the grid holds only display columns
            ' and shows the due date as text. If the row no longer exists, Rows(0) throws and the
            ' catch shows the message.
            Dim task As DataRow = Query("SELECT Subject, StartDate, DueDate, CategoryId, StatusId, Reminder, Notes FROM TaskMaster WHERE TaskId = ?", TaskId).Rows(0)
            ' Set only after the read succeeds, so a failed read keeps the previous selection.
            SelectedTaskId = TaskId
            txtSubject.Text = task("Subject").ToString()
            dtpStartDate.Value = CDate(task("StartDate"))
            dtpDueDate.Value = CDate(task("DueDate"))
            SelectItem(cmbCategory, CInt(task("CategoryId")))
            SelectItem(cmbStatus, CInt(task("StatusId")))
            cmbReminder.SelectedItem = task("Reminder").ToString()
            txtNotes.Text = task("Notes").ToString()
            ' When several rows exist, such as a snoozed reminder and the next repeat, the
            ' earliest is shown. With none, the picker keeps its previous value.
            Dim reminders As DataTable = Query("SELECT ReminderDateTime FROM ReminderMaster WHERE TaskId = ? ORDER BY ReminderDateTime", TaskId)
            If reminders.Rows.Count > 0 Then
                dtpReminder.Value = CDate(reminders.Rows(0)("ReminderDateTime"))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SelectItem(ByVal list As ComboBox, ByVal ID As Integer)
        For Each item As ListItem In list.Items
            ' If no item matches, the selection is left as it was.
            If item.ID = ID Then
                list.SelectedItem = item
            End If
        Next
    End Sub

#End Region

#Region "       Reminders"

    ''' <summary>
    ''' Shows frmReminder for each reminder that has come due, after taking its row out of
    ''' ReminderMaster; frmReminder stores the next repeat itself.
    ''' </summary>
    Private Sub tmrReminder_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrReminder.Tick
        Try
            ' A reminder is due once its time is at or before now, and due rows come earliest
            ' first. The DataTable is read in full before the loop, so the deletes inside the loop
            ' do not disturb the rows being walked.
            For Each row As DataRow In Query("SELECT ReminderId, TaskId, ReminderType, ReminderDateTime FROM ReminderMaster WHERE ReminderDateTime <= ? ORDER BY ReminderDateTime", Now).Rows
                ReminderId = row("ReminderId")
                ReminderTaskId = row("TaskId")
                ReminderType = row("ReminderType").ToString()
                ReminderDateTime = row("ReminderDateTime")
                ' Deleted before the form is shown, so a later tick cannot raise the same row
                ' again.
                Execute("DELETE FROM ReminderMaster WHERE ReminderId = ?", ReminderId)
                Dim frm As New frmReminder()
                ' Show raises the new form's Load before returning, so the form reads the Shared
                ' fields before the next row overwrites them.
                frm.Show()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

#Region "       Button Methods          "

    Private Sub picTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTools.Click
        Using frm As New frmCategory()
            ' Shown modally and disposed by Using once it closes.
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub picHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHelp.Click
        Using frm As New frmHelp()
            frm.ShowDialog()
        End Using
    End Sub

#End Region

#Region "    Dialog Movement Methods "

    Private _MouseDown As Boolean
    Private _MouseX, _MouseY As Integer

    Private Sub frmTaskManager_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Hit test against the close glyph, using coordinates relative to the form.
        If rctCloseImage.Contains(New Point(e.X, e.Y)) Then
            Me.Close()
        Else
            _MouseDown = True
            ' The grab point is stored in form coordinates.
            _MouseX = e.X
            _MouseY = e.Y
        End If
    End Sub

    Private Sub frmTaskManager_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If _MouseDown Then
            ' e.X is measured from the form, which moves with the mouse, so each move adds the
            ' offset from the grab point. Grabbed at (100,20) with the mouse now at (105,18), the
            ' form moves 5 right and 2 up.
            Me.Left += (e.X - _MouseX)
            Me.Top += (e.Y - _MouseY)
        End If
    End Sub

    Private Sub frmTaskManager_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Ends the drag, so later moves without a pressed button leave the form where it is.
        _MouseDown = False
    End Sub

#End Region

End Class

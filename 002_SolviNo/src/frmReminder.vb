' Shows the details of one task when its reminder fires and records what happens to that reminder.
' Load reads the task id, type and time from frmTaskManager, opens the Jet database next to the
' executable, fills the labels and the snooze list, and writes the next recurring reminder row.
' Snooze adds one more row offset by the chosen delay, and Dismiss removes the task's reminder
' rows and switches its Reminder flag off. The connection opened in Load is shared by every
' handler until FormClosing reloads frmTaskManager's grid and closes it. The form can be dragged
' with the mouse, and a click in a small fixed rectangle closes it.
Imports System.Windows.Forms
Imports ADODB
Imports System.Drawing

Public Class frmReminder
    ''' <summary>
    ''' Opened once in Load and reused by the insert, dismiss and closing code; only FormClosing
    ''' closes it.
    ''' </summary>
    Dim conn As New Connection
    Dim TaskId, ReminderId As Double
    Dim ReminderType As String
    Dim ReminderDateTime As DateTime
    Dim strExeLocation As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
    ''' <summary>
    ''' Expects TaskDetails.mdb in the executable's folder, opened through the Jet 4.0 OLE DB
    ''' provider.
    ''' </summary>
    Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strExeLocation & "\TaskDetails.mdb"
    ''' <summary>
    ''' Client-area hit box for the drawn close image: X from 401 to 410 and Y from 10 to 19, since
    ''' Contains excludes the right and bottom edges.
    ''' </summary>
    Dim rctCloseImage As Rectangle = New Rectangle(401, 10, 10, 10)

#Region "   Local Variables for moving the dialog"

    ''' <summary>
    ''' Drag state: set on mouse down outside the close box, read on move, and cleared on mouse up.
    ''' </summary>
    Private _MouseDown As Boolean
    Private _MouseX, _MouseY As Integer

#End Region

#Region "   Refresh Task List on Close"

    ''' <summary>
    ''' Any close, whether from the buttons, the close box or elsewhere, reloads frmTaskManager's
    ''' list in due date then task id order so reminder changes show at once, then clears that form.
    ''' If Load never opened the connection, the query fails and only a message is shown.
    ''' </summary>
    Private Sub frmReminder_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim rs As New Recordset
        Try
            rs.Open("SELECT [Taskmaster].[DueDate],[Taskmaster].[Subject], [CategoryMaster].[Category], [StatusMaster].[Status], [Taskmaster].[Reminder], [TaskMaster].[TaskId] FROM StatusMaster INNER JOIN (CategoryMaster INNER JOIN Taskmaster ON [CategoryMaster].[CategoryId]=[Taskmaster].[CategoryId]) ON [StatusMaster].[StatusID]=[Taskmaster].[StatusId] order by [Taskmaster].[DueDate],[TaskMaster].[TaskId]", conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Fill Task list
            frmTaskManager.PopulateFlexGrid(frmTaskManager.DataGridView1, rs)
            rs.Close()
            frmTaskManager.clearForm()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            rs = Nothing
            ' Runs on success or failure, so the shared connection is released exactly when the
            ' form goes away.
            conn.Close()
        End Try
    End Sub

#End Region
   
#Region "       Component Loading"

    ''' <summary>
    ''' frmTaskManager's reminder fields must be set before this form loads, because they are copied
    ''' only here.
    ''' </summary>
    Private Sub frmReminder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TaskId = frmTaskManager.ReminderTaskId
        ReminderId = frmTaskManager.ReminderId
        ReminderType = frmTaskManager.ReminderType
        ReminderDateTime = frmTaskManager.ReminderDateTime

        ' Connect to the Database
        Try
            conn.Open(sConnString)
            ' Connection to database successfull
            ' Retrieve data
            Dim rs As New Recordset
            ' TaskId is concatenated into the SQL text. If no row matches, every label keeps its
            ' designer text.
            rs.Open("SELECT [Taskmaster].[DueDate],[Taskmaster].[StartDate],[Taskmaster].[Subject], [CategoryMaster].[Category], [StatusMaster].[Status], [Taskmaster].[Reminder], [TaskMaster].[TaskId],[TaskMaster].[Notes] FROM StatusMaster INNER JOIN (CategoryMaster INNER JOIN Taskmaster ON [CategoryMaster].[CategoryId]=[Taskmaster].[CategoryId]) ON [StatusMaster].[StatusID]=[Taskmaster].[StatusId] WHERE TaskMaster.TaskId=" & TaskId, conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Load Labels with Data
            If Not rs.EOF Then
                lblTask.Text = rs.Fields("subject").Value
                ' Formats as a two-digit day, an abbreviated month name and a four-digit year,
                ' separated by dashes.
                lblDueDate.Text = Format(rs.Fields("DueDate").Value, "dd-MMM-yyyy")
                lblStartDate.Text = Format(rs.Fields("StartDate").Value, "dd-MMM-yyyy")
                lblCategory.Text = rs.Fields("Category").Value
                lblStatus.Text = rs.Fields("Status").Value
                ' Notes are copied only when not empty, so an empty or null value leaves lblNotes
                ' as it was.
                If rs.Fields("notes").Value.ToString() <> "" Then
                    lblNotes.Text = rs.Fields("notes").Value
                End If
            End If
            rs.Close()
            rs = Nothing
            ' Populate snooze
            populatesnooze()
            ' The next occurrence is scheduled as soon as the reminder appears. A later snooze
            ' therefore adds a second row rather than replacing this one.
            InsertNewReminder(TaskId, ReminderType, ReminderDateTime, 0)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub
#End Region

#Region "       Populate Combo Box (cmbSnooze) with Snooze Values "

    Private Sub populatesnooze()
        cmbSnooze.Items.Add("5 minutes")
        cmbSnooze.Items.Add("10 minutes")
        cmbSnooze.Items.Add("15 minutes")
        cmbSnooze.Items.Add("30 minutes")
        cmbSnooze.Items.Add("1 hour")
        cmbSnooze.Items.Add("2 hours")
        cmbSnooze.Items.Add("4 hours")
        cmbSnooze.Items.Add("8 hours")
        ' Select Initia value
        cmbSnooze.SelectedIndex = 0
    End Sub

#End Region

#Region "       Insert Reminder        "

    ''' <summary>
    ''' Parameters are untyped Objects, so the comparisons below are late-bound. IsSnooze 0 advances
    ''' ReminderDateTime by the recurrence period, and any other value advances it by the cmbSnooze
    ''' delay. Either way the change is a new ReminderMaster row, never an edit of an existing one.
    ''' </summary>
    Private Sub InsertNewReminder(ByVal TaskId, ByVal ReminderType, ByVal ReminderDateTime, ByVal IsSnooze)
        Dim rs As New Recordset
        Try
            Dim SnoozeTime As String
            If IsSnooze = 0 Then
                ' Insert new Reminder Type
                rs.Open("ReminderMaster", conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs.Fields("TaskId").Value = TaskId
                rs.Fields("ReminderType").Value = ReminderType
                If ReminderType = "Daily" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("d", 1, ReminderDateTime)
                ElseIf ReminderType = "Weekly" Then
                    ' The "w" interval counts days, so adding 7 gives the same time one week
                    ' later.
                    rs.Fields("ReminderDateTime").Value = DateAdd("w", 7, ReminderDateTime)
                ElseIf ReminderType = "Monthly" Then
                    ' Adding a month keeps the day number where possible. A day 31 becomes the
                    ' last day of a shorter month.
                    rs.Fields("ReminderDateTime").Value = DateAdd("m", 1, ReminderDateTime)
                ElseIf ReminderType = "Yearly" Then
                    ' Any type other than these four leaves ReminderDateTime unset in the new row.
                    rs.Fields("ReminderDateTime").Value = DateAdd("yyyy", 1, ReminderDateTime)
                End If
                rs.Update()
                rs.Close()
            Else
                ' Add presecribed amount of time to ReminderDateTime
                SnoozeTime = cmbSnooze.Text
                ' Insert new Reminder
                rs.Open("ReminderMaster", conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                rs.AddNew()
                rs.Fields("TaskId").Value = TaskId
                rs.Fields("ReminderType").Value = ReminderType
                If SnoozeTime = "5 minutes" Then
                    ' "n" is the minute interval, and "h" below is hours. Text matching none of
                    ' the eight entries leaves ReminderDateTime unset.
                    rs.Fields("ReminderDateTime").Value = DateAdd("n", 5, ReminderDateTime)
                ElseIf SnoozeTime = "10 minutes" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("n", 10, ReminderDateTime)
                ElseIf SnoozeTime = "15 minutes" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("n", 15, ReminderDateTime)
                ElseIf SnoozeTime = "30 minutes" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("n", 30, ReminderDateTime)
                ElseIf SnoozeTime = "1 hour" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("h", 1, ReminderDateTime)
                ElseIf SnoozeTime = "2 hours" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("h", 2, ReminderDateTime)
                ElseIf SnoozeTime = "4 hours" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("h", 4, ReminderDateTime)
                ElseIf SnoozeTime = "8 hours" Then
                    rs.Fields("ReminderDateTime").Value = DateAdd("h", 8, ReminderDateTime)
                End If
                rs.Update()
                rs.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            rs = Nothing
        End Try
    End Sub


#End Region

#Region "       Button Methods          "

    Private Sub picSnooze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSnooze.Click
        ' Empty combo text writes nothing and returns focus to the combo so a delay can be picked.
        If cmbSnooze.Text = "" Then
            cmbSnooze.Focus()
        Else
            InsertNewReminder(TaskId, ReminderType, ReminderDateTime, 1)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every ReminderMaster row for the task, including the one Load just inserted, so no
    ''' further reminders fire. Both statements go through Recordset.Open, which simply runs them as
    ''' commands.
    ''' </summary>
    Private Sub picDismiss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDismiss.Click
        Dim rs As New Recordset
        Try
            Dim sSQL As String
            sSQL = "Delete from ReminderMaster where TaskId=" & TaskId
            rs.Open(sSQL, conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            sSQL = "Update TaskMaster set Reminder='Off' where TaskId=" & TaskId
            rs.Open(sSQL, conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            rs = Nothing
        End Try
        ' Sits outside the Try, so the form closes, and the task list refreshes, even when a
        ' statement fails.
        Me.Close()
    End Sub

#End Region

#Region "    Dialog Movement Methods "
    Private Sub frmReminder_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim pt As New Point(e.X, e.Y)

        ' A press inside the close box closes the form instead of starting a drag.
        If rctCloseImage.Contains(pt) Then
            Me.Close()
        Else
            _MouseDown = True
            _MouseX = e.X
            _MouseY = e.Y
        End If
    End Sub
    Private Sub frmReminder_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        If _MouseDown Then
            'note With just a form, you don't use Me with these so that when you drag the control and not the form,
            '  the move will still occur
            Left = (Left + (e.X - _MouseX))
            Top = (Top + (e.Y - _MouseY))
        End If

    End Sub
    Private Sub frmReminder_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        ' Ends the drag so later mouse moves no longer shift the form.
        _MouseDown = False

    End Sub
#End Region

End Class

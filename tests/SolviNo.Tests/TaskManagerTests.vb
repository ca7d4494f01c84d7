Imports System.Threading

<TestFixture()>
Public Class TaskManagerTests

    Private frm As frmTaskManager
    Private answers As Dialogs

    <SetUp()>
    Public Sub Open()
        ' The Work category is added before the window is created, so its Load finds a category to
        ' list and select. Dialogs is created before the window, so any message raised during Load
        ' is answered.
        ResetDatabase()
        Execute("INSERT INTO CategoryMaster (Category) VALUES ('Work')")
        answers = New Dialogs()
        frm = New frmTaskManager()
        frm.Show()
    End Sub

    <TearDown()>
    Public Sub CloseAll()
        ' Reminder windows opened by the timer are closed first, then the main window, and last
        ' the timer that answers dialogs.
        For Each reminder As frmReminder In OpenForms(Of frmReminder)()
            reminder.Close()
        Next
        frm.Close()
        answers.Dispose()
    End Sub

    Private Function Subjects() As String()
        Return frm.grdTasks.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Subject").Value)).ToArray()
    End Function

    <Test()>
    Public Sub AddsEditsAndDeletesATask()
        ' With an empty subject, Add stores nothing. The final check on Messages also shows that
        ' it raises no message box.
        Click(frm.picAdd)
        Assert.AreEqual(0, Subjects().Length, "an empty subject is refused")

        frm.txtSubject.Text = "Write the report"
        frm.dtpDueDate.Value = #12/24/2026#
        frm.cmbReminder.SelectedItem = "Weekly"
        frm.dtpReminder.Value = #12/23/2026 9:30:00 AM#
        frm.txtNotes.Text = "Two pages"
        Click(frm.picAdd)
        Assert.AreEqual({"Write the report"}, Subjects())
        Assert.AreEqual("", frm.txtSubject.Text)
        ' Saving with Weekly writes one ReminderMaster row of that type.
        Assert.AreEqual("Weekly", Query("SELECT ReminderType FROM ReminderMaster").Rows(0)(0))

        ' Column 1 of row 0 is the first task's Subject cell. Raising OnCellClick loads that task
        ' into the fields, just as a user's click does.
        Raise(frm.grdTasks, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
        Assert.AreEqual("Write the report", frm.txtSubject.Text)
        Assert.AreEqual(#12/24/2026#, frm.dtpDueDate.Value.Date)
        ' The reminder time comes back from ReminderMaster exactly as set, including 9:30.
        Assert.AreEqual(#12/23/2026 9:30:00 AM#, frm.dtpReminder.Value)
        frm.txtSubject.Text = "Write the long report"
        ' Editing with the reminder set to Off deletes the task's reminder row, and the grid then
        ' shows Off.
        frm.cmbReminder.SelectedItem = "Off"
        Click(frm.picEdit)
        Assert.AreEqual({"Write the long report"}, Subjects())
        Assert.AreEqual("Off", frm.grdTasks.Rows(0).Cells("Reminder").Value)
        Assert.AreEqual(0, Query("SELECT ReminderId FROM ReminderMaster").Rows.Count)

        Raise(frm.grdTasks, "OnCellClick", New DataGridViewCellEventArgs(1, 0))
        Click(frm.picDelete)
        Assert.AreEqual(0, Subjects().Length)
        Assert.AreEqual(0, Query("SELECT TaskId FROM TaskMaster").Rows.Count)
        Assert.AreEqual(0, answers.Messages.Count)
    End Sub

    <Test()>
    Public Sub ClosingToolsAfterAddingACategoryRefreshesTheCategoryList()
        Using tools As New frmCategory()
            tools.Show()
            tools.txtCategory.Text = "Home"
            Click(tools.picAdd)
            tools.Close()
        End Using
        ' After Tools closes, the main window's category list holds the new name and is sorted by
        ' name, so Home comes before Work.
        Assert.AreEqual({"Home", "Work"}, frm.cmbCategory.Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
    End Sub

    <Test()>
    Public Sub HelpOpensAndClosesByItsGlyph()
        Dim seen As Boolean = False
        ' Help opens as a modal dialog, so Click would not return on its own. This timer ticks
        ' inside the modal loop, records that the Help window is visible and presses its glyph,
        ' which lets Click return.
        Using closer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        For Each help As frmHelp In OpenForms(Of frmHelp)()
                                            seen = help.Visible
                                            PressCloseGlyph(help)
                                        Next
                                    End Sub
            closer.Start()
            Click(frm.picHelp)
        End Using
        Assert.IsTrue(seen)
        Assert.AreEqual(0, OpenForms(Of frmHelp)().Count)
    End Sub

    ''' <summary>Makes the task's reminder due and lets the window's timer find it.</summary>
    Private Function DueReminder(ByVal reminderType As String, ByVal dueAt As DateTime, Optional ByVal notes As Object = "") As frmReminder
        Dim taskId As Integer = AddTask("Call the bank", #12/24/2026#, reminderType)
        Execute("UPDATE TaskMaster SET Notes = ? WHERE TaskId = ?", notes, taskId)
        Execute("INSERT INTO ReminderMaster (TaskId, ReminderType, ReminderDateTime) VALUES (?, ?, ?)", taskId, reminderType, dueAt)
        ' Calls the tick handler directly by reflection, so the test does not wait for the timer's
        ' interval. Single then requires exactly one reminder window to be open.
        frm.GetType().GetMethod("tmrReminder_Tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
        Return OpenForms(Of frmReminder)().Single()
    End Function

    Private Shared Function Reminders() As DateTime()
        Return Query("SELECT ReminderDateTime FROM ReminderMaster ORDER BY ReminderDateTime").Rows.Cast(Of DataRow)().Select(Function(r) CDate(r(0))).ToArray()
    End Function

    ''' <summary>
    ''' A reminder is due at 1 Dec 2026 9:00. The next repeat adds a day, a week, a month or a year:
    ''' 2 Dec, 8 Dec, 1 Jan 2027 or 1 Dec 2027, each at 9:00. The due row itself is deleted by the
    ''' tick.
    ''' </summary>
    <TestCase("Daily", "2026-12-02 09:00")>
    <TestCase("Weekly", "2026-12-08 09:00")>
    <TestCase("Monthly", "2027-01-01 09:00")>
    <TestCase("Yearly", "2027-12-01 09:00")>
    Public Sub ADueReminderShowsItsTaskAndStoresTheNextRepeat(ByVal reminderType As String, ByVal nextRepeat As String)
        Dim reminder As frmReminder = DueReminder(reminderType, #12/1/2026 9:00:00 AM#)
        Assert.AreEqual("Call the bank", reminder.lblTask.Text)
        Assert.AreEqual("24-Dec-2026", reminder.lblDueDate.Text)
        Assert.AreEqual("Work", reminder.lblCategory.Text)
        Assert.AreEqual({Date.Parse(nextRepeat)}, Reminders())
    End Sub

    <Test()>
    Public Sub ATaskWithNoNotesStillGetsItsSnoozeListAndNextRepeat()
        ' Notes are stored as NULL. The reminder window must still fill its snooze list,
        ' defaulting to 5 minutes, and store the next repeat without any message.
        Dim reminder As frmReminder = DueReminder("Daily", #12/1/2026 9:00:00 AM#, DBNull.Value)
        Assert.AreEqual("5 minutes", reminder.cmbSnooze.Text)
        Assert.AreEqual({#12/2/2026 9:00:00 AM#}, Reminders())
        Assert.AreEqual(0, answers.Messages.Count)
    End Sub

    <Test()>
    Public Sub SnoozeStoresAReminderTheChosenTimeLater()
        Dim reminder As frmReminder = DueReminder("Daily", #12/1/2026 9:00:00 AM#)
        reminder.cmbSnooze.SelectedItem = "15 minutes"
        ' With the main window closed, its Shared members find no window on screen and do nothing,
        ' so the snooze must still complete.
        frm.Close() ' the Task Manager closes before the reminder does
        Click(reminder.picSnooze)
        Assert.IsTrue(reminder.IsDisposed)
        ' A snooze of 15 minutes from 9:00 adds a row at 9:15, which sits beside the next daily
        ' repeat at 9:00 the following day.
        Assert.AreEqual({#12/1/2026 9:15:00 AM#, #12/2/2026 9:00:00 AM#}, Reminders())
        Assert.AreEqual(0, answers.Messages.Count)
    End Sub

    <Test()>
    Public Sub DismissRemovesTheRemindersAndTurnsTheReminderOff()
        Dim reminder As frmReminder = DueReminder("Daily", #12/1/2026 9:00:00 AM#)
        Click(reminder.picDismiss)
        Assert.AreEqual(0, Reminders().Length)
        Assert.AreEqual("Off", frm.grdTasks.Rows(0).Cells("Reminder").Value, "closing it refreshes the task list")
        Assert.AreEqual(0, answers.Messages.Count)
    End Sub

    <Test()>
    Public Sub OnlyTheFirstCopyOfTheProgramRuns()
        ' No other process carries this name yet. The title argument plays no part in the check.
        Assert.IsTrue(ProcessChecker.IsOnlyProcess("PRISATRO Desktop Widget"))
        ' A second copy under Mono: any program that waits, under this program's name.
        Dim copy As String = Path.Combine(Path.GetTempPath(), Process.GetCurrentProcess().ProcessName & ".exe")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "StandInServer.exe"), copy, True)
        Dim other As Process = Process.Start("mono", """" & copy & """ --port 8698")
        ' Gives the started program time to appear in the process list.
        Thread.Sleep(300) ' until it runs
        Try
            Assert.IsFalse(ProcessChecker.IsOnlyProcess("PRISATRO Desktop Widget"))
        Finally
            ' Killed in Finally, so the copy does not outlive a failing assertion.
            other.Kill()
        End Try
    End Sub
End Class

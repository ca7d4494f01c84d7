''' <summary>
''' Tests frmExport by setting its date range, clicking Export, and reading back the CSV file it
''' writes to a temp path that Dialogs types into the save dialog. Export returns the file's
''' non-blank lines, header first. The cases check three things: only tasks due within the range,
''' ends included, are written in due-date order; commas inside fields add no columns; and a From
''' date after the To date is refused with a message.
''' </summary>
<TestFixture()>
Public Class ExportTests

    <SetUp()>
    Public Sub Clean()
        ResetDatabase()
    End Sub

    <Test()>
    Public Sub WritesTheTasksDueInTheRangeOrderedByDueDate()
        ' AddTask gives each task category Work, status Not Started and a start date one day
        ' before its due date, hence the expected rows. Tasks due 1 and 31 Dec fall outside 10 to
        ' 20 Dec, and the two in range are added out of order to test sorting.
        AddTask("Before the range", #12/1/2026#)
        AddTask("Second", #12/20/2026#)
        AddTask("First", #12/10/2026#)
        AddTask("After the range", #12/31/2026#)
        Assert.AreEqual({"Due Date,Subject,Start Date,Category,Status,Notes",
                         "10-Dec-2026,First,09-Dec-2026,Work,Not Started,",
                         "20-Dec-2026,Second,19-Dec-2026,Work,Not Started,"},
                        Export(#12/10/2026#, #12/20/2026#))
    End Sub

    <Test()>
    Public Sub CommasInASubjectOrCategoryAddNoColumns()
        Execute("INSERT INTO CategoryMaster (Category) VALUES ('Home, garden')")
        Execute("INSERT INTO TaskMaster (Subject, StartDate, DueDate, CategoryId, StatusId, Reminder, Notes) SELECT 'Buy seeds, soil', ?, ?, CategoryId, 1, 'Off', 'Roses, lilies' FROM CategoryMaster", #12/9/2026#, #12/10/2026#)
        ' Each comma inside a field becomes a space, so ", " turns into two spaces. Index 1 is the
        ' first data row after the header.
        Assert.AreEqual("10-Dec-2026,Buy seeds  soil,09-Dec-2026,Home  garden,Not Started,Roses  lilies", Export(#12/10/2026#, #12/10/2026#)(1))
    End Sub

    ''' <summary>Exports the tasks due from one date to another; gives the file's lines.</summary>
    Private Shared Function Export(ByVal fromDate As Date, ByVal toDate As Date) As String()
        Dim csv As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Using answers As New Dialogs(), frm As New frmExport()
            frm.Show()
            frm.txtFromDate.Value = fromDate
            frm.txtToDate.Value = toDate
            answers.FileName = csv
            Click(frm.picExport)
        End Using
        ' Lines are split on CR LF, and blank lines are dropped so that a trailing newline adds no
        ' entry.
        Return File.ReadAllText(csv).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Trim() <> "").ToArray()
    End Function

    <Test()>
    Public Sub AFromDateAfterTheToDateIsRefused()
        Using answers As New Dialogs(), frm As New frmExport()
            frm.Show()
            frm.txtFromDate.Value = #12/21/2026#
            frm.txtToDate.Value = #12/20/2026#
            Click(frm.picExport)
            Assert.AreEqual({"To date is not less than From date"}, answers.Messages.ToArray())
        End Using
    End Sub
End Class

Imports System.Reflection
Imports System.Threading

''' <summary>
''' Drives SolviNo's forms as a user would, and reads and resets the task database beside the exe.
''' </summary>
Public Module Ui
    ''' <summary>
    ''' Finds public and non-public instance members, so the helpers can reach private fields and
    ''' protected On... methods.
    ''' </summary>
    Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' Points at the same TaskDetails.mdb beside the exe that the application opens.
    ''' </summary>
    ReadOnly ConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.GetDirectoryName(Application.ExecutablePath) & "/TaskDetails.mdb"

    Public Function Field(ByVal owner As Object, ByVal name As String) As Object
        Dim t As Type = owner.GetType()
        ' Private fields are not found through a derived type, so the loop walks up the base types
        ' until one declares the name. If no type declares it, the walk ends at Nothing and the
        ' next call throws.
        Do While t.GetField(name, Any) Is Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, Any).GetValue(owner)
    End Function

    ''' <summary>Raises an event of the control through its On... method, as a user's action does.</summary>
    Public Sub Raise(ByVal control As Control, ByVal onEvent As String, ByVal e As EventArgs)
        ' Calling the protected On... method runs every handler attached to that event, with the
        ' given arguments.
        control.GetType().GetMethod(onEvent, Any).Invoke(control, New Object() {e})
    End Sub

    Public Sub Click(ByVal control As Control)
        Raise(control, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub Press(ByVal form As Form, ByVal x As Integer, ByVal y As Integer)
        ' A mouse-down followed by a mouse-up at the same point in form coordinates. A form's
        ' MouseDown handler reacts to the down, and the up ends any drag it started.
        Raise(form, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        Raise(form, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Public Sub PressCloseGlyph(ByVal form As Form)
        Dim glyph As Rectangle = Field(form, "rctCloseImage")
        ' Adding 5 to each coordinate hits the middle of a 10 by 10 glyph, such as (622,15) for
        ' the main window.
        Press(form, glyph.X + 5, glyph.Y + 5)
    End Sub

    Public Function OpenForms(Of T As Form)() As List(Of T)
        ' Forms already disposed are left out, so a closed window is not counted.
        Return Application.OpenForms.OfType(Of T)().Where(Function(f) Not f.IsDisposed).ToList()
    End Function

    Public Function Execute(ByVal sSQL As String, ByVal ParamArray values() As Object) As Integer
        Using cnn As New OleDb.OleDbConnection(ConnString)
            ' Every call opens its own connection and disposes it, so nothing stays open between
            ' test steps.
            cnn.Open()
            Using cmd As New OleDb.OleDbCommand(sSQL, cnn)
                For Each value As Object In values
                    ' Parameters bind by position to the ? marks.
                    cmd.Parameters.AddWithValue("?", value)
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    Public Function Query(ByVal sSQL As String, ByVal ParamArray values() As Object) As DataTable
        Using cnn As New OleDb.OleDbConnection(ConnString)
            Dim cmd As New OleDb.OleDbCommand(sSQL, cnn)
            For Each value As Object In values
                cmd.Parameters.AddWithValue("?", value)
            Next
            Dim adapter As New OleDb.OleDbDataAdapter()
            adapter.SelectCommand = cmd
            Dim ds As New DataSet
            ' Fill opens and closes the connection itself. The returned table stays usable after
            ' the Using block ends.
            adapter.Fill(ds)
            Return ds.Tables(0)
        End Using
    End Function

    ''' <summary>Empties the tables the forms write; the status rows stay.</summary>
    Public Sub ResetDatabase()
        ' Rows are deleted in order: reminders, then tasks, then categories. Rows that refer to a
        ' TaskId or CategoryId go before the rows they refer to.
        Execute("DELETE FROM ReminderMaster")
        Execute("DELETE FROM TaskMaster")
        Execute("DELETE FROM CategoryMaster")
    End Sub

    ''' <summary>Adds a task of category "Work", status "Not Started"; gives its TaskId.</summary>
    Public Function AddTask(ByVal subject As String, ByVal dueDate As Date, Optional ByVal reminder As String = "Off") As Integer
        ' Creates Work only when it is missing, so repeated calls share one category.
        If Query("SELECT CategoryId FROM CategoryMaster WHERE Category = 'Work'").Rows.Count = 0 Then
            Execute("INSERT INTO CategoryMaster (Category) VALUES ('Work')")
        End If
        ' The INSERT ... SELECT takes Work's CategoryId from CategoryMaster and adds one task. It
        ' uses status 1, empty notes and a start date one day before the due date, so 24 Dec gives
        ' a start of 23 Dec.
        Execute("INSERT INTO TaskMaster (Subject, StartDate, DueDate, CategoryId, StatusId, Reminder, Notes) SELECT ?, ?, ?, CategoryId, 1, ?, '' FROM CategoryMaster WHERE Category = 'Work'", subject, dueDate.AddDays(-1), dueDate, reminder)
        ' The largest TaskId right after the insert is taken as the new task's id.
        Return CInt(Query("SELECT MAX(TaskId) AS TaskId FROM TaskMaster").Rows(0)("TaskId"))
    End Function
End Module

''' <summary>
''' While it lives, answers every message box with its first button, keeping its text, and every
''' file dialog with FileName.
''' </summary>
Public NotInheritable Class Dialogs
    Implements IDisposable

    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, including inside the modal loop of a message box or
    ''' file dialog, so it can answer them while the code that opened them waits.
    ''' </summary>
    ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 100}
    Public ReadOnly Messages As New List(Of String)
    Public FileName As String

    Public Sub New()
        AddHandler timer.Tick, AddressOf Answer
        timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        ' The list is copied first, because clicking a button closes a form and changes
        ' Application.OpenForms.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not form.Visible Then Continue For
            Select Case form.GetType().FullName
                ' These type names and private fields belong to the internal forms of the WinForms
                ' implementation in use. The message text is recorded, then the first button is
                ' clicked.
                Case "System.Windows.Forms.MessageBox+MessageBoxForm"
                    Messages.Add(Field(form, "msgbox_text"))
                    CType(Field(form, "buttons"), Button())(0).PerformClick()
                Case "System.Windows.Forms.CommonDialog+DialogForm"
                    ' The dialog form's owner holds the file-name box and the open/save button.
                    ' Typing FileName and clicking accepts that path.
                    Dim dialog As Object = Field(form, "owner")
                    CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = FileName
                    CType(Field(dialog, "openSaveButton"), Button).PerformClick()
            End Select
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Once the timer is disposed, dialogs are no longer answered.
        timer.Dispose()
    End Sub
End Class

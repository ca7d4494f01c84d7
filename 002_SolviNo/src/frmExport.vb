' Exports tasks whose due date falls in a chosen range from the TaskDetails.mdb database beside
' the executable into a CSV file the user picks. The export button checks the dates, asks for a
' file name, runs a joined OleDb query, builds the whole CSV text in memory and writes it at once.
' The borderless form is closed by clicking a small rectangle and dragged by pressing elsewhere,
' through state shared by its three mouse handlers.
Imports System.IO
Imports System.Data.OleDb
Public Class frmExport
    Dim strExeLocation As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
    Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strExeLocation & "\TaskDetails.mdb"

    Private Sub picExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picExport.Click

        Dim cmd As OleDbCommand = Nothing
        Dim conDB As OleDbConnection = Nothing

        Dim dt As DataTable = Nothing

        ' Only the date parts are compared, so equal From and To dates pass and export that single
        ' day, while a From of the 5th with a To of the 3rd stops here.
        If txtFromDate.Value.Date > txtToDate.Value.Date Then
            MessageBox.Show("To date is not less than From date", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtFromDate.Focus()
            Return
        End If

        Dim SaveFile As SaveFileDialog = New SaveFileDialog()
        SaveFile.Title = "Save File"
        SaveFile.Filter = "CSV File (*.csv)|*.csv"
        SaveFile.InitialDirectory = "C:"
        Try
            If SaveFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Not SaveFile.FileName = "" Then
                    conDB = New OleDbConnection(sConnString)
                    ' The inner joins keep only tasks whose category and status rows both exist,
                    ' and BETWEEN includes both end dates.
                    cmd = New OleDbCommand("SELECT [Taskmaster].[DueDate],[Taskmaster].[Subject],[Taskmaster].[StartDate],[Taskmaster].[Notes], [CategoryMaster].[Category], [StatusMaster].[Status], [Taskmaster].[Reminder], [TaskMaster].[TaskId] FROM StatusMaster INNER JOIN (CategoryMaster INNER JOIN Taskmaster ON [CategoryMaster].[CategoryId]=[Taskmaster].[CategoryId]) ON [StatusMaster].[StatusID]=[Taskmaster].[StatusId] WHERE [Taskmaster].[DueDate] BETWEEN ? AND ? order by [Taskmaster].[DueDate]", conDB)
                    ' OleDb binds ? placeholders by position, not by name, so these two parameters
                    ' must stay in From, To order.
                    cmd.Parameters.AddWithValue("@FromDate", txtFromDate.Value.Date)
                    cmd.Parameters.AddWithValue("@ToDate", txtToDate.Value.Date)
                    Dim da1 As New OleDbDataAdapter
                    da1.SelectCommand = cmd
                    Dim ds1 As New DataSet
                    ' The adapter opens and closes the connection itself, so no explicit Open is
                    ' needed.
                    da1.Fill(ds1)
                    Dim sFile As String
                    Dim dDueDate As Date
                    Dim dStartDate As Date
                    ' The header's column order must match the row strings built below, where
                    ' Notes also comes last.
                    sFile = "Due Date,Subject,Start Date,Category,Status,Notes" & Chr(13) & Chr(10)
                    For iCount As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                        ' Each date is read back as text and parsed again, then written as day,
                        ' abbreviated month and four-digit year.
                        dDueDate = Date.Parse(ds1.Tables(0).Rows(iCount)("DueDate").ToString)
                        dStartDate = Date.Parse(ds1.Tables(0).Rows(iCount)("StartDate").ToString)
                        ' Null notes become empty text, and commas in the subject, category and notes
                        ' become spaces so they never add extra columns.
                        sFile = sFile & dDueDate.ToString("dd-MMM-yyyy") & "," & Replace(ds1.Tables(0).Rows(iCount)("Subject").ToString(), ",", " ") & "," & dStartDate.ToString("dd-MMM-yyyy") & "," & Replace(ds1.Tables(0).Rows(iCount)("Category").ToString(), ",", " ") & "," & ds1.Tables(0).Rows(iCount)("Status").ToString() & "," & Replace(IIf(IsDBNull(ds1.Tables(0).Rows(iCount)("Notes")), "", ds1.Tables(0).Rows(iCount)("Notes")), ",", " ") & Chr(13) & Chr(10)
                    Next


                    ' False overwrites any existing file instead of appending to it.
                    Using myStream As StreamWriter = New StreamWriter(SaveFile.FileName, False)

                        myStream.WriteLine(sFile)
                        MessageBox.Show("Csv file has been successfully saved", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Using
                End If
            End If
        Catch ex As Exception
            ' A failure in the query, parsing or writing shows its message, no file is written,
            ' and Finally still disposes the command and connection.
            MessageBox.Show(ex.Message)
        Finally
            If cmd IsNot Nothing Then
                cmd.Dispose()
                cmd = Nothing
            End If
            If conDB IsNot Nothing Then
                conDB.Dispose()
                conDB = Nothing
            End If
            SaveFile.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clicks inside this 10-by-10 client rectangle close the form instead of starting a drag.
    ''' </summary>
    Private rctCloseImage As Rectangle = New Rectangle(309, 10, 10, 10)
    Private _MouseDown As Boolean
    Private _MouseX, _MouseY As Integer
    Private Sub frmExport_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If rctCloseImage.Contains(New Point(e.X, e.Y)) Then
            Me.Close()
        Else
            _MouseDown = True
            _MouseX = e.X
            _MouseY = e.Y
        End If
    End Sub

    Private Sub frmExport_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If _MouseDown Then
            ' The form shifts by how far the pointer moved from its press point, so pressing at x
            ' 50 and moving to x 60 moves the form 10 pixels right and puts the pointer back at x
            ' 50.
            Me.Left += (e.X - _MouseX)
            Me.Top += (e.Y - _MouseY)
        End If
    End Sub

    Private Sub frmExport_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        _MouseDown = False
    End Sub
End Class

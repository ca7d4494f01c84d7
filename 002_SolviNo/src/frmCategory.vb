Imports System.Data.OleDb
Imports System.Threading

Public Class frmCategory

    'Handles the FormClosing event of the frmCategory control.
    Private Sub frmCategory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'LOAD CATEGORY WHEN CATEGORY FORM CLOSE
        frmTaskManager.populateCategory()
    End Sub

    Dim strExeLocation As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
    Dim sConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strExeLocation & "\TaskDetails.mdb"
    ''' <summary>
    ''' A MouseDown inside this rectangle closes the form instead of starting a drag.
    ''' </summary>
    Dim rctCloseImage As System.Drawing.Rectangle = New System.Drawing.Rectangle(309, 10, 10, 10)

    'Handles the Load event of the frmCategory control.
    Private Sub frmCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        populateCategory()
        txtCategory.Focus()
    End Sub

    'Populates the category.
    Private Function populateCategory()
        'CLEAR LIST BOX
        lstCategory.Items.Clear()

        Dim conn As OleDb.OleDbConnection = Nothing
        Dim objCmdSelect As OleDb.OleDbCommand = Nothing
        Dim objAdapter1 As OleDb.OleDbDataAdapter = Nothing
        Dim objDataSet As DataTable = Nothing

        ' This pause runs on the UI thread, so every refresh, including the one after each add,
        ' edit and delete, freezes the dialog for 0.8 s.
        Thread.Sleep(800)
        Try
            'OPENING CONNECTION FILE
            conn = New OleDb.OleDbConnection(sConnString)

            'SELECT QUERY
            objCmdSelect = New OleDb.OleDbCommand("SELECT CategoryId,Category FROM CategoryMaster", conn)
            objAdapter1 = New OleDb.OleDbDataAdapter()
            objAdapter1.SelectCommand = objCmdSelect
            Dim objDataset1 As New DataSet()
            ' Fill opens the closed connection itself and closes it again afterwards, so no
            ' explicit Open is needed here.
            objAdapter1.Fill(objDataset1)
            'CHECK ALL CATEGORY IN CATEGORY MASTER
            For i As Integer = 0 To objDataset1.Tables(0).Rows.Count - 1
                'LOAD CATEGORY INTO DROPDOWN
                lstCategory.Items.Add(New ListItem(CInt(objDataset1.Tables(0).Rows(i)("CategoryId")), CStr(objDataset1.Tables(0).Rows(i)("Category"))))
            Next i
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not objAdapter1 Is Nothing Then
                objAdapter1.Dispose()
                objAdapter1 = Nothing
            End If

            If Not objCmdSelect Is Nothing Then
                objCmdSelect.Dispose()
                objCmdSelect = Nothing
            End If

            If Not conn Is Nothing Then
                conn.Dispose()
                conn = Nothing
            End If
        End Try
        ' Callers ignore the result; the only effect is the refilled list box.
        Return Nothing

    End Function

    'Handles the Click event of the picAdd control.
    Private Sub picAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAdd.Click
        Dim conn As OleDbConnection = Nothing
        Dim objCmdSelect As OleDb.OleDbCommand = Nothing
        Dim ds As DataSet
        Dim objAdapter1 As OleDb.OleDbDataAdapter = Nothing

        Try
            If txtCategory.Text <> "" Then
                'CONNECTION FILE
                conn = New OleDbConnection(sConnString)
                ' The connection is opened by hand because ExecuteNonQuery below needs it open,
                ' unlike Fill.
                conn.Open()
                'SELECT COMMAND FOR CHECKING CATEGORY
                objCmdSelect = New OleDb.OleDbCommand("SELECT CategoryId FROM CategoryMaster WHERE UCASE(Category)=?", conn)
                ' OleDb binds "?" placeholders by position, so the parameter name is not matched
                ' against anything.
                objCmdSelect.Parameters.AddWithValue("@Category", txtCategory.Text.ToUpper.Trim)
                objAdapter1 = New OleDb.OleDbDataAdapter()
                objAdapter1.SelectCommand = objCmdSelect
                ds = New DataSet
                objAdapter1.Fill(ds)
                'IF THERE IS NO ANY SAME CATEGORY THEN RUN FOLLOWING QUERY
                If ds.Tables(0).Rows.Count = 0 Then
                    'INSERT QUERY
                    Dim sSQLString As String = String.Empty
                    sSQLString = "INSERT INTO CategoryMaster(Category) VALUES (?)"
                    objCmdSelect = New OleDb.OleDbCommand(sSQLString, conn)
                    ' txtCategory allows at most 30 characters, so the stored name is trimmed text
                    ' of 30 characters or fewer.
                    objCmdSelect.Parameters.AddWithValue("@Category", txtCategory.Text.Trim)
                    Dim iRowCount As Integer
                    iRowCount = objCmdSelect.ExecuteNonQuery()
                    If iRowCount > 0 Then
                        ' The box is cleared before the refresh, so a second click does not try to
                        ' add the same name again.
                        txtCategory.Text = String.Empty
                        'Bind listbox with all categories
                        populateCategory()
                        MessageBox.Show("Category has been successfully added", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("Category already exist", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exit Sub inside Try still runs the Finally block.
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not objCmdSelect Is Nothing Then
                objCmdSelect.Dispose()
                objCmdSelect = Nothing
            End If
            If Not conn Is Nothing Then
                conn.Dispose()
                conn = Nothing
            End If
            If Not objAdapter1 Is Nothing Then
                objAdapter1.Dispose()
                objAdapter1 = Nothing
            End If
        End Try
    End Sub

    'Handles the Click event of the picEdit control.
    Private Sub picEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEdit.Click
        Dim iCategoryId As Integer
        'SELECTED VARIABLE
        Dim objCmdSelect As OleDb.OleDbCommand = Nothing
        Dim ds As DataSet
        Dim objAdapter1 As OleDb.OleDbDataAdapter = Nothing
        Dim conn As OleDb.OleDbConnection = Nothing

        Try
            ' Both operands are always evaluated. An empty text box or no selection skips the edit
            ' with no message.
            If txtCategory.Text <> "" And lstCategory.Text <> "" Then
                'LOOP THROUGH ALL ITEMS OF LIST BOX
                For Each item As ListItem In lstCategory.Items
                    'CHECK IS LIST BOX SELECTED ITEM IS LOOP ITEM OR NOT
                    If item.Name = lstCategory.SelectedItem.ToString Then
                        'GIVE ID OF ITEM TO CATEGORY ID 
                        iCategoryId = item.ID
                    End If
                Next item

                'CONNECTIOM FILE
                conn = New OleDbConnection(sConnString)
                conn.Open()
                'CHECK IS NEW CATEGORY ALREADY EXIST OR NOT
                objCmdSelect = New OleDb.OleDbCommand("SELECT CategoryId FROM CategoryMaster WHERE UCASE(Category)=? AND CategoryId <> " & iCategoryId, conn)
                objCmdSelect.Parameters.AddWithValue("@Category", txtCategory.Text.ToUpper.Trim)
                objAdapter1 = New OleDb.OleDbDataAdapter()
                objAdapter1.SelectCommand = objCmdSelect
                ds = New DataSet
                objAdapter1.Fill(ds)

                'IF CATEGORY IS NOT EXIST SO UPDATE OLD CATEGORY
                If ds.Tables(0).Rows.Count = 0 Then
                    'UPDATE QUERY
                    Dim sSQLString As String = String.Empty
                    sSQLString = "UPDATE CategoryMaster SET Category = ? WHERE CategoryId = " & iCategoryId
                    objCmdSelect = New OleDb.OleDbCommand(sSQLString, conn)
                    objCmdSelect.Parameters.AddWithValue("@Category", txtCategory.Text.Trim)
                    Dim iRowCount As Integer
                    iRowCount = objCmdSelect.ExecuteNonQuery()
                    If iRowCount > 0 Then
                        txtCategory.Text = String.Empty
                        'Bind listbox with all categories
                        populateCategory()
                        MessageBox.Show("Category has been successfully modified", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        'let the user kwo that category was updated
                    End If
                Else
                    'IF NEW CATEGORY ALREADY EXIST SO SHOW MESSAGE BOX
                    MessageBox.Show("Category already exist", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not objCmdSelect Is Nothing Then
                objCmdSelect.Dispose()
                objCmdSelect = Nothing
            End If
            If Not conn Is Nothing Then
                conn.Dispose()
                conn = Nothing
            End If
            If Not objAdapter1 Is Nothing Then
                objAdapter1.Dispose()
                objAdapter1 = Nothing
            End If
        End Try
    End Sub

    'Handles the Click event of the lstCategory control.
    Private Sub lstCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCategory.Click
        Try
            'HANDLES CLICK EVENT OF LIST BOX => WHEN CATEGORY IS SELECTED SO REPLACE CATEGORY WITH CATEGORY TEXT BOX
            txtCategory.Text = lstCategory.SelectedItem.ToString
        Catch ex As System.Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    'Handles the Click event of the picDelete control.
    Private Sub picDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picDelete.Click
        Dim iCategoryId As Integer
        Dim objCmdSelect As OleDb.OleDbCommand = Nothing
        Dim ds As DataSet
        Dim objAdapter1 As OleDb.OleDbDataAdapter = Nothing
        Dim conn As OleDb.OleDbConnection = Nothing

        Try
            ' Without a selection, lstCategory.Text is empty and the delete is skipped without a
            ' message.
            If txtCategory.Text <> "" And lstCategory.Text <> "" Then

                'LOOP THROUGH ALL ITEMS OF LIST BOX
                For Each item As ListItem In lstCategory.Items
                    'CHECK IS LIST BOX SELECTED ITEM IS LOOP ITEM OR NOT
                    If item.Name = lstCategory.SelectedItem.ToString Then
                        'GIVE ID OF ITEM TO CATEGORY ID 
                        iCategoryId = item.ID
                    End If
                Next item

                'CONNECTIOM FILE
                conn = New OleDbConnection(sConnString)
                conn.Open()
                'CHECK IS ID OF SELECTED EXIST OR NOT
                objCmdSelect = New OleDb.OleDbCommand("SELECT CategoryId FROM CategoryMaster WHERE CategoryId = " & iCategoryId, conn)
                objAdapter1 = New OleDb.OleDbDataAdapter()
                objAdapter1.SelectCommand = objCmdSelect
                ds = New DataSet
                objAdapter1.Fill(ds)

                'IF THERE IS CATEGORY THE DELETE CATEGORY
                If ds.Tables(0).Rows.Count > 0 Then
                    'DELETE QUERY
                    Dim sSQLString As String = String.Empty
                    sSQLString = "DELETE FROM CategoryMaster WHERE CategoryId = " & iCategoryId
                    objCmdSelect = New OleDb.OleDbCommand(sSQLString, conn)
                    Dim iRowCount As Integer
                    iRowCount = objCmdSelect.ExecuteNonQuery()
                    If iRowCount > 0 Then
                        txtCategory.Text = String.Empty
                        'Bind listbox with all categories
                        populateCategory()
                        MessageBox.Show("Category has been successfully deleted", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    'IF CATEGORY IS NOT AVAILABLE THEN SHOW THIS MESSAGE
                    MessageBox.Show("Category does not exist", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If Not objCmdSelect Is Nothing Then
                objCmdSelect.Dispose()
                objCmdSelect = Nothing
            End If
            If Not conn Is Nothing Then
                conn.Dispose()
                conn = Nothing
            End If
            If Not objAdapter1 Is Nothing Then
                objAdapter1.Dispose()
                objAdapter1 = Nothing
            End If
        End Try
    End Sub

    'Handles the Click event of the picBackup control.
    Private Sub picBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBackup.Click
        ' The path is built without a separator check. For example, a strExeLocation of "C:\App"
        ' gives "C:\App\TaskDetails.mdb".
        Dim strDBPath As String = strExeLocation & "\TaskDetails.mdb"
        Dim SaveFileDialog As New System.Windows.Forms.SaveFileDialog

        'SET PROPERTY OF SAVE FILE DIALOG
        SaveFileDialog.Title = "Save File"
        SaveFileDialog.Filter = "Backup File (*.snb)|*.snb"
        SaveFileDialog.InitialDirectory = "C:"

        Try
            'Open save dialog
            If SaveFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If SaveFileDialog.FileName <> "" Then
                    'Save database in the location given
                    System.IO.File.Copy(strDBPath, SaveFileDialog.FileName, True)
                    MessageBox.Show("Backup has been successfully done", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub

    'Handles the Click event of the picRestore control.
    Private Sub picRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picRestore.Click
        Dim strMainDBPath As String = strExeLocation & "\TaskDetails.mdb"
        Dim strOldDBPath As String = strExeLocation & "\TaskDetails_bacpup.mdb"
        Dim OpenFileDialog As New System.Windows.Forms.OpenFileDialog
        OpenFileDialog.Title = "Open File"
        OpenFileDialog.Filter = "Restore File (*.snb)|*.snb"
        OpenFileDialog.InitialDirectory = "C:"
        Try
            'Open Open file dailog box
            If OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If OpenFileDialog.FileName <> "" Then
                    'keep a copy of the current database file
                    System.IO.File.Copy(strMainDBPath, strOldDBPath, True)
                    'restore database file
                    System.IO.File.Copy(OpenFileDialog.FileName, strMainDBPath, True)
                    MessageBox.Show("File has been successfully restored", "Category", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub

    'Handles the Click event of the picExport control.
    Private Sub picExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picExport.Click
        ' The export dialog is modal, so this form takes no input until it closes.
        frmExport.ShowDialog()
    End Sub


    ''' <summary>
    ''' This is True only between a MouseDown outside rctCloseImage and the next MouseUp. MouseMove
    ''' moves the window only while it is True.
    ''' </summary>
    Dim _MouseDown As Boolean

    'Handles the MouseDown event of the frmCategory control.
    Private Sub frmCategory_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Dim pt As New Point(e.X, e.Y)
        ' The mouse coordinates are client-relative, the same space the rectangle is tested in.
        If rctCloseImage.Contains(pt) Then
            Close()
        Else
            _MouseDown = True
            ' The grab offset inside the form is stored so that the same point stays under the
            ' cursor while dragging.
            _MouseX = e.X
            _MouseY = e.Y
        End If
    End Sub
    Dim _MouseX As Integer
    Dim _MouseY As Integer

    'Handles the MouseMove event of the frmCategory control.
    Private Sub frmCategory_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If _MouseDown Then
            ' e.X and e.Y are relative to the form, which moves with the cursor. For example,
            ' pressing at (10,5) and moving to (14,3) shifts the window 4 right and 2 up, after
            ' which the cursor is back at (10,5) in client coordinates.
            Me.Left = Me.Left + (e.X - _MouseX)
            Me.Top = Me.Top + (e.Y - _MouseY)
        End If
    End Sub

    'Handles the MouseUp event of the frmCategory control.
    Private Sub frmCategory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' The form captures the mouse on MouseDown, so this MouseUp arrives even if the button is
        ' released outside the window.
        _MouseDown = False
    End Sub
End Class


''' <summary>
''' This pairs a CategoryId with its name for the list box. The edit and delete handlers find the ID
''' again by comparing names.
''' </summary>
Public Class ListItem
#Region "Public Variables and Properties"
    Private mID As Integer
    Private mName As String
#End Region
#Region "Public Methods"
    ' Function new - public constructor
    Public Sub New(ByVal ID As Integer, ByVal Name As String)
        mID = ID
        mName = Name
    End Sub
    ' Function New - public new constructor
    Public Sub New()
    End Sub
#End Region
#Region "Public Properties"
    Public Property ID() As Integer
        ' Function Get - get variable value
        Get
            Return mID
        End Get

        ' Function Set - set variable value
        Set(ByVal Value As Integer)
            mID = Value
        End Set
    End Property

    Public Property Name() As String
        ' Function Get - get variable value
        Get
            Return mName
        End Get

        ' Function Set - set variable value
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property

    ' This is the ToString function that will be called when the item
    ' is shown in the category list box
    Public Overrides Function ToString() As String
        ' Name is what the list box displays and what lstCategory.Text and SelectedItem.ToString
        ' return, so name lookups depend on it.
        Return mName
    End Function
#End Region
End Class

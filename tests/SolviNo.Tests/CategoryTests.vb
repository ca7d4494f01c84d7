''' <summary>
''' Tests the Tools window, frmCategory, by driving it through the Ui helpers and checking
''' CategoryMaster directly with Query. A Dialogs object answers every message box and file dialog
''' and records their texts for the assertions. SetUp empties the tables before each test, so no
''' test depends on what another left behind. The cases cover adding a category, refusing a name
''' that differs only in case, renaming and deleting through the list, backing up and restoring the
''' database file, and closing each secondary window by its close glyph.
''' </summary>
<TestFixture()>
Public Class CategoryTests

    <SetUp()>
    Public Sub Clean()
        ' Runs before every test, so each test starts with no categories, tasks or reminders.
        ResetDatabase()
    End Sub

    Private Shared Function Categories() As String()
        ' Ordered by CategoryId, so the names come back in the order their rows were created.
        Return Query("SELECT Category FROM CategoryMaster ORDER BY CategoryId").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Category"))).ToArray()
    End Function

    <Test()>
    Public Sub AddsRenamesAndDeletesACategoryAndRefusesANameThatIsThere()
        ' answers is created before the form, so every message box the form raises while it lives
        ' is answered and its text recorded.
        Using answers As New Dialogs(), frm As New frmCategory()
            frm.Show()
            frm.txtCategory.Text = "Office"
            Click(frm.picAdd)
            frm.txtCategory.Text = "oFFICE"
            ' "oFFICE" differs from the stored name only in case; the expected table and messages
            ' show that it is refused.
            Click(frm.picAdd)
            Assert.AreEqual({"Office"}, Categories())
            Assert.AreEqual({"Category has been successfully added", "Category already exist"}, answers.Messages.ToArray())
            Assert.AreEqual(1, frm.lstCategory.Items.Count)

            ' Selecting the row and then clicking the list loads that category into the edit
            ' field, which Edit and Delete act on.
            frm.lstCategory.SelectedIndex = 0
            Click(frm.lstCategory)
            frm.txtCategory.Text = "Home"
            Click(frm.picEdit)
            Assert.AreEqual({"Home"}, Categories())

            frm.lstCategory.SelectedIndex = 0
            Click(frm.lstCategory)
            Click(frm.picDelete)
            Assert.AreEqual(0, Categories().Length)
            Assert.AreEqual(0, frm.lstCategory.Items.Count)
        End Using
    End Sub

    <Test()>
    Public Sub BacksUpAndRestoresTheDatabase()
        Dim folder As String = Path.GetDirectoryName(Application.ExecutablePath)
        ' A fresh name in the temp folder for each run, so an older backup file cannot satisfy the
        ' assertions.
        Dim backup As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".snb")
        Execute("INSERT INTO CategoryMaster (Category) VALUES ('Before')")
        Using answers As New Dialogs(), frm As New frmCategory()
            frm.Show()
            ' Set before the click so that Dialogs types this path into the save dialog that
            ' Backup opens.
            answers.FileName = backup
            Click(frm.picBackup)
            Assert.IsTrue(File.Exists(backup))
            Execute("INSERT INTO CategoryMaster (Category) VALUES ('After')")
            ' Restore reads from the same path, because answers still holds it in FileName.
            Click(frm.picRestore)
            Assert.Contains("File has been successfully restored", answers.Messages)
        End Using
        ' After the restore only "Before" is left, so the row added after the backup is gone.
        Assert.AreEqual({"Before"}, Categories())
        ' The database beside the exe must equal the backup byte for byte, while
        ' TaskDetails_bacpup.mdb must differ from it.
        Assert.AreEqual(File.ReadAllBytes(backup), File.ReadAllBytes(Path.Combine(folder, "TaskDetails.mdb")))
        Assert.AreNotEqual(File.ReadAllBytes(backup), File.ReadAllBytes(Path.Combine(folder, "TaskDetails_bacpup.mdb")))
    End Sub

    <Test()>
    Public Sub EveryWindowClosesByItsCloseGlyph()
        ' Each window is created, shown and closed by a press on its glyph. A shown non-modal form
        ' is disposed when it closes, and frm.Name labels any failure.
        For Each frm As Form In New Form() {New frmCategory(), New frmExport(), New frmHelp()}
            frm.Show()
            PressCloseGlyph(frm)
            Assert.IsTrue(frm.IsDisposed, frm.Name)
        Next
    End Sub
End Class

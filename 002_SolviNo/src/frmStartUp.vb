''' <summary>
''' Starts the application: when the process check passes, it sets up rendering and runs
''' frmTaskManager as the main form, and any startup exception is shown in a message box.
''' </summary>
Public Class frmStartUp

    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Try
            ' If this check returns False, Main ends without creating any window.
            If ProcessChecker.IsOnlyProcess("PRISATRO Desktop Widget") Then
                Application.EnableVisualStyles()
                ' This must run before any window is created, or Windows Forms throws an
                ' InvalidOperationException.
                Application.SetCompatibleTextRenderingDefault(False)
                Dim prisatroTaskMgr As New frmTaskManager()
                Application.Run(prisatroTaskMgr)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class

''' <summary>
''' Tells whether this is the only running copy of the program.
''' </summary>
Public Class ProcessChecker

    ''' <summary>
    ''' True when no other process runs under this program's name. The title names the suite the
    ''' caller belongs to; the check itself is by process name.
    ''' </summary>
    Public Shared Function IsOnlyProcess(ByVal title As String) As Boolean
        Dim current As Process = Process.GetCurrentProcess()
        For Each other As Process In Process.GetProcessesByName(current.ProcessName)
            If other.Id <> current.Id Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

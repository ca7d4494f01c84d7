''' <summary>
''' Tells whether this is the only running copy of the program.
''' </summary>
Public Class ProcessChecker

    ''' <summary>
    ''' True when no other process runs this program. The title names the suite the caller belongs
    ''' to; the check itself is by program name.
    ''' </summary>
    Public Shared Function IsOnlyProcess(ByVal title As String) As Boolean
        Dim current As Process = Process.GetCurrentProcess()
        For Each other As Process In Process.GetProcesses()
            If other.Id <> current.Id AndAlso ProgramName(other) = current.ProcessName Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Under Mono every program runs as the runtime ("mono-sgen"), so a program's name is then the
    ''' .exe that its command line names.
    ''' </summary>
    Private Shared Function ProgramName(ByVal other As Process) As String
        Try
            Dim commandLine As String = "/proc/" & other.Id & "/cmdline"
            If other.ProcessName.StartsWith("mono") AndAlso System.IO.File.Exists(commandLine) Then
                For Each argument As String In System.IO.File.ReadAllText(commandLine).Split(ControlChars.NullChar)
                    If argument.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then
                        Return System.IO.Path.GetFileNameWithoutExtension(argument)
                    End If
                Next
            End If
            Return other.ProcessName
        Catch ex As Exception
            ' The process ended meanwhile.
            Return ""
        End Try
    End Function

End Class

''' <summary>
''' Shows a borderless help window that closes on a click in the 10-by-10 spot at (730, 10) and is
''' dragged by pressing anywhere else. MouseDown records the press point and sets a flag, MouseMove
''' shifts the form by the pointer's offset while the flag is set, and MouseUp clears it.
''' </summary>
Public Class frmHelp

    Private rctCloseImage As Rectangle = New Rectangle(730, 10, 10, 10)
    Private _MouseDown As Boolean
    Private _MouseX, _MouseY As Integer

    Private Sub frmHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmHelp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If rctCloseImage.Contains(New Point(e.X, e.Y)) Then
            Me.Close()
        Else
            _MouseDown = True
            _MouseX = e.X
            _MouseY = e.Y
        End If
    End Sub

    Private Sub frmHelp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If _MouseDown Then
            Me.Left += (e.X - _MouseX)
            Me.Top += (e.Y - _MouseY)
        End If
    End Sub

    Private Sub frmHelp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        _MouseDown = False
    End Sub
End Class

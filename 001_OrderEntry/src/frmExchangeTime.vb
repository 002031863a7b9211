' Shows a small, fixed-size clock window in the top-right corner of the primary screen, starting
' at half opacity. CtlTime1's timer is switched on through ActivateTimer(True) each time the form
' is activated and switched off when the form is closing. Two buttons raise or lower opacity in
' steps of 0.1.
Imports System.ComponentModel

Partial Public Class frmExchangeTime
    Private Sub frmExchangeTime_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        CtlTime1.ActivateTimer(True)
    End Sub

    Private Sub frmExchangeTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' X is the screen width minus the form width, so the form sits flush right (1920 - 125 =
        ' 1795); Y of -15 puts the top edge above the screen.
        Dim loc As New Point(Screen.PrimaryScreen.Bounds.Width - Me.Width, -15)
        Me.Location = loc
        Me.Opacity = 0.5
    End Sub

    Private Sub frmExchangeTime_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If
        ' Maximizing is undone and any resize is forced back to 125 by 55.
        Me.Width = 125
        Me.Height = 55
        Me.Refresh()
    End Sub
    Private Sub frmExchangeTime_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        CtlTime1.ActivateTimer(False)
    End Sub

    Private Sub ctlIncreaseTransparent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlIncreaseTransparent.Click
        If Me.Opacity < 1 Then
            Me.Opacity = Me.Opacity + 0.1
        End If
    End Sub

    Private Sub ctlDecreaseTransparent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlDecreaseTransparent.Click
        ' Lowering is refused once opacity is 0.4 or less.
        If Me.Opacity > 0.4 Then
            Me.Opacity = Me.Opacity - 0.1
        End If
    End Sub
End Class

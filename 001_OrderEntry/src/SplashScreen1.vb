''' <summary>
''' Shows a splash form whose background colour is made transparent, with Panel1 sharing that
''' colour. lblOnWeb appears only when the application title contains a set marker. After three
''' seconds a one-off timer stops itself, is unhooked and disposed, and the form closes.
''' </summary>
Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.TransparencyKey = Me.BackColor
        Panel1.BackColor = Me.BackColor

        If GUI.Constants.MY_TITLE.Contains("BOLTPlusOnWeb") Then
            lblOnWeb.Visible = True
        Else
            lblOnWeb.Visible = False
        End If

        Dim objTimer As New Timer
        AddHandler objTimer.Tick, AddressOf objTimer_Tick
        objTimer.Interval = 3000
        objTimer.Start()
    End Sub

    Private Sub objTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objTimer As Timer = DirectCast(sender, Timer)
        objTimer.Stop()
        RemoveHandler objTimer.Tick, AddressOf objTimer_Tick
        objTimer.Dispose()
        Me.Close()
    End Sub

End Class

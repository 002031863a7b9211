''' <summary>
''' The colour settings of one list screen: a dialog holding the colour settings control, which
''' the list's context menu fills (user, colour controller, the screen's colour rules and its
''' column names) before showing it. Save stores the rule through the control and closes.
''' </summary>
Public Class frmListviewColorSettings
    Inherits GUI.cmpForm

    Friend WithEvents csitMain As MyColorConfiguration.ColorSettingInfoTemp
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents btnCancel As GUI.cmpButton

    Public Sub New()
        MyBase.New()
        csitMain = New MyColorConfiguration.ColorSettingInfoTemp
        btnSave = New GUI.cmpButton
        btnCancel = New GUI.cmpButton
        Me.SuspendLayout()
        csitMain.Location = New Point(0, 0)
        csitMain.Name = "csitMain"
        btnSave.Name = "btnSave"
        btnSave.Text = "&Save"
        btnSave.Location = New Point(csitMain.Width - 170, csitMain.Height + 6)
        btnSave.Size = New Size(75, 23)
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "&Cancel"
        btnCancel.Location = New Point(csitMain.Width - 85, csitMain.Height + 6)
        btnCancel.Size = New Size(75, 23)
        btnCancel.DialogResult = DialogResult.Cancel
        Me.ClientSize = New Size(csitMain.Width, csitMain.Height + 35)
        Me.Controls.Add(csitMain)
        Me.Controls.Add(btnSave)
        Me.Controls.Add(btnCancel)
        Me.AcceptButton = btnSave
        Me.CancelButton = btnCancel
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListviewColorSettings"
        Me.Text = "Color Settings"
        Me.ResumeLayout(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        csitMain.SaveSettings()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class

Imports UserConfiguration

Partial Class frmRiskPreferences

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ctlRiskPreferences As RiskPreferences
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlRiskPreferences = New RiskPreferences
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Size = New System.Drawing.Size(750, 22)
        '
        'ctlRiskPreferences
        '
        Me.ctlRiskPreferences.AutoScroll = True
        Me.ctlRiskPreferences.BackColor = System.Drawing.SystemColors.Control
        Me.ctlRiskPreferences.CallingForm = Nothing
        Me.ctlRiskPreferences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlRiskPreferences.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ctlRiskPreferences.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlRiskPreferences.GetCallerName = Nothing
        Me.ctlRiskPreferences.Id = -1
        Me.ctlRiskPreferences.IsMdiChild = False
        Me.ctlRiskPreferences.Level = 0
        Me.ctlRiskPreferences.ListRiskPreferences = Nothing
        Me.ctlRiskPreferences.Location = New System.Drawing.Point(0, 19)
        Me.ctlRiskPreferences.Name = "ctlRiskPreferences"
        Me.ctlRiskPreferences.ProfileId = Nothing
        Me.ctlRiskPreferences.ProfileName = Nothing
        Me.ctlRiskPreferences.ProfileVisible = False
        Me.ctlRiskPreferences.Size = New System.Drawing.Size(500, 405)
        Me.ctlRiskPreferences.SkipOverride = False
        Me.ctlRiskPreferences.TabIndex = 3
        Me.ctlRiskPreferences.UseAcceptButton = True
        Me.ctlRiskPreferences.UseCancelButton = True
        '
        'frmRiskPreferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(650, 446)
        Me.Controls.Add(Me.ctlRiskPreferences)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(650, 448)
        Me.IS_OpenInTab = False
        Me.MyText = "User Risk Preferences"
        Me.Name = "frmRiskPreferences"
        Me.Controls.SetChildIndex(Me.ctlRiskPreferences, 0)
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class MultiLegMW
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If (disposing) Then

            If Not (components Is Nothing) Then

                components.Dispose()

            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.AutoSortTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'AutoSortTimer
        '
        Me.AutoSortTimer.Interval = 5
        '
        'MultiLegMW
        '
        Me.AllowDrop = True
        Me.AutoSize = True
        Me.Name = "MultiLegMW"
        Me.Size = New System.Drawing.Size(352, 176)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AutoSortTimer As System.Windows.Forms.Timer

End Class

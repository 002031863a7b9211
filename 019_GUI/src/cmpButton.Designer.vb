Partial Class cmpButton
    Inherits System.Windows.Forms.Button

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '
    ' Required by the Windows.Forms Form Designer
    '
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim res As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cmpButton))
        MyBase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Size = New System.Drawing.Size(77, 23)
        Me.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    End Sub

End Class

Imports System.ComponentModel

Partial Class cmpUserControl
   Inherits UserControl

   'UserControl overrides dispose to clean up the component list.
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As IContainer

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      '
      'cmpUserControl
      '
      Me.Name = "cmpUserControl"
      Me.Size = New System.Drawing.Size(584, 128)
      Me.BackColor = Color.FromArgb(255, 249, 227)


   End Sub

End Class

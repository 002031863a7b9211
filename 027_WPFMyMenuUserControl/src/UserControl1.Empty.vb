Imports System
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

End Class

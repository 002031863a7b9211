Imports System
Imports System.Windows
Imports System.Windows.Threading
Imports Microsoft.VisualBasic

Imports RibbonControlsLibrary



Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ' Admin UI 2

    ' Admin 3

    ' Admin 4


    ' Trading

    ' Funds 1

    ' Funds 2

End Class

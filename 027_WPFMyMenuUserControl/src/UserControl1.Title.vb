' Adds a write-only title to UserControl1 that shows the given text, plus a fixed suffix, in the
' header label.
#Region "Imports"


Imports System.Windows.Forms
Imports Utilities.MessageFacility


#End Region

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Property"

    Public WriteOnly Property My_Title() As String
        Set(ByVal value As String)
            ' Setting "Orders" shows "Orders - Comprehensive Online Trading Solution". The title
            ' cannot be read back.
            lblHeader.Content = value & " - Comprehensive Online Trading Solution"
        End Set
    End Property

#End Region

#Region "Events"

#End Region

End Class

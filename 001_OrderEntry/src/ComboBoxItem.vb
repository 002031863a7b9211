''' <summary>
''' A list view item that pairs a display name, stored as the item's text, with an identifier kept
''' as a string and parsed to a number on each read.
''' </summary>
Public Class ComboBoxItem
    Inherits System.Windows.Forms.ListViewItem
    Public Property MarketWatchName() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property
    Private mstrMarketWatchId As String = "-1"
    Public Property MarketWatchId() As Long
        Get
            ' A non-numeric id given to the constructor throws here, not at construction.
            Return Long.Parse(mstrMarketWatchId)
        End Get
        Set(ByVal Value As Long)
            mstrMarketWatchId = Value
        End Set
    End Property
    Public Sub New(ByVal pstrMarketWatchId As String, ByVal pstrMarketWatchName As String)
        mstrMarketWatchId = pstrMarketWatchId
        Me.Text = pstrMarketWatchName
    End Sub
    ''' <summary>
    ''' String conversion yields the name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.Text
    End Function
End Class

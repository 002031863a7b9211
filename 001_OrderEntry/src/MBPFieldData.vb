''' <summary>
''' Holds one display field's label text, its current and default value, the exchange and market it
''' belongs to, its broadcast and actual positions, its sizes and its visibility. A Nothing value or
''' default given to the constructor leaves that text as an empty string. The DisplayValue setter
''' ignores Nothing, empty and whitespace-only text, so such text neither replaces the current value
''' nor raises ValueChanged. Any other text is stored and raises the event, even when it equals the
''' current value. ResetValueToDefault copies DefaultDisplayValue, blank or not, and always raises
''' ValueChanged. The event has no arguments, so listeners must read DisplayValue themselves.
''' </summary>
Public Class MBPFieldData

#Region " Data Members "
    Public BroadcastPosition As Integer

    Public DisplayText As String
    Private mstrDisplayValue As String = ""
    Public DefaultDisplayValue As String = ""

    Public ExchangeId As Integer
    Public MarketId As Integer

    Public ActualPosition As Integer
    Public LabelSize As Size
    Public ControlSize As Size
    Public Visible As Boolean

    Public Event ValueChanged()

#End Region

#Region "Constructor"
    Public Sub New(ByVal pintBroadcastPosition As Integer, ByVal pstrDisplayText As String, ByVal pstrDisplayValue As String, ByVal pstrDefaultDisplayValue As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pintActualPosition As Integer, ByVal pobjLabelSize As Size, ByVal pobjControlSize As Size, ByVal pblnVisible As Boolean)
        BroadcastPosition = pintBroadcastPosition
        DisplayText = pstrDisplayText
        If pstrDisplayValue IsNot Nothing Then mstrDisplayValue = pstrDisplayValue
        If pstrDefaultDisplayValue IsNot Nothing Then DefaultDisplayValue = pstrDefaultDisplayValue
        ExchangeId = pintExchangeId
        MarketId = pintMarketId
        ActualPosition = pintActualPosition
        LabelSize = pobjLabelSize
        ControlSize = pobjControlSize
        Visible = pblnVisible
    End Sub
#End Region

#Region " Properties "
    Public Property DisplayValue() As String
        Get
            Return mstrDisplayValue
        End Get
        Set(ByVal Value As String)
            If Value IsNot Nothing AndAlso Value.Trim.Length > 0 Then
                mstrDisplayValue = Value
                RaiseEvent ValueChanged()
            End If
        End Set
    End Property
#End Region

    Public Sub ResetValueToDefault()
        Me.mstrDisplayValue = Me.DefaultDisplayValue
        RaiseEvent ValueChanged()
    End Sub
End Class

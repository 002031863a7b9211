' Declares the shared types of the main module: enums that number callers, screen links, logout
' modes and saved-login keys, a ticker layout structure, and delegates for alert and message
' callbacks. The types themselves hold no state.
Partial Module modMDI
#Region " global Variables and Constants ... "

    Private Delegate Sub del_AlertUpdate(ByVal pobjUserAlertHitNotification As UserAlertHitNotification)


    ''' <summary>
    ''' Values start at 1, so 0 matches no member.
    ''' </summary>
    Public Enum MBPMessageCalledFrom As Integer
        MBP = 1
        NetPosition = 2
        QuoteEntry = 3
        UserAlert = 4
        OnlineMTMPL = 5
        Excel = 6
        Chart = 7
        IndexControl = 8
        NetPosition_TradeWise = 9
        OrderSlicing = 10
        SensexFileLog = 11
        MultiLegOrderEntry = 12
    End Enum

    ''' <summary>
    ''' Fields declared with Dim in a Structure are Public, so all eleven fields can be set from
    ''' outside. As a value type, a Ticker copied into a variable or array slot changes apart from
    ''' its source.
    ''' </summary>
    Public Structure Ticker
        Dim Name As String
        Dim GroupId As String
        Dim ExchangeId As String
        Dim SegmentId As String
        Dim Visible As Boolean
        Public XPos As Integer
        Public YPos As Integer
        Public Width As Integer
        Public Height As Integer
        Public MaxHeight As Integer
        Public MaxWidth As Integer
    End Structure

    ''' <summary>
    ''' The indices follow the field order of Ticker; Visible has no index.
    ''' </summary>
    Public Enum TickerData As Integer
        Name = 0
        GroupId = 1
        ExchangeId = 2
        SegmentId = 3
    End Enum

    ''' <summary>
    ''' Unlike the 1-based enums here, this one starts at 0, so an unset Integer value casts to
    ''' BuyDisplay rather than to no member.
    ''' </summary>
    Public Enum LinkLabelNames As Integer
        BuyDisplay = 0
        SellDisplay = 1
        OrderDisplay = 2
        MBP = 3
        Net = 4
        Trade = 5
        Margin = 6
        Report = 7
        DP = 8
        Bank = 9
        Help = 10
        DpTransfer = 11
        Portfolio = 12
        Export = 13
        KeyMap = 14
    End Enum

    ''' <summary>
    ''' Starts at 1 like MBPMessageCalledFrom, so 0 matches no member.
    ''' </summary>
    Public Enum LOG_OUT As Integer
        BEFORE_LOGIN = 1
        AFTER_LOGIN_EXIT = 2
        AFTER_LOGIN_SHOW_LOGIN = 3
        AFTER_LOGIN_EXIT_ELSE_LOGIN = 4
    End Enum

    Public Enum LastLoggedInConfig As Integer
        LoginId = 1
        FilePath = 2
    End Enum

    Public Delegate Sub ForceFullExcelOrderSentEventHandler(ByVal pstrMessage As String)

#End Region


End Module

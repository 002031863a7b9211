Imports Constants.General

''' <summary>
''' A user's alert on one security or index, with its rules held in UserAlertDetails. It builds the
''' keys used to subscribe to market-by-price updates.
''' </summary>
Public Class UserAlert

#Region "Variables"
    ''' <summary>
    ''' Filled only as a side effect of reading Is_IndexAlert, and stays Nothing until then.
    ''' </summary>
    Private mstrSecurity_Index_Indentifier As String
    Private mobjUserAlertDetails As New List(Of UserAlertDetails)
#End Region

#Region "Properties"
    Public Property UserAlertDetails() As List(Of UserAlertDetails)
        Get
            Return mobjUserAlertDetails
        End Get
        Set(ByVal value As List(Of UserAlertDetails))
            mobjUserAlertDetails = value
        End Set
    End Property

    Public Property AlertId As Integer

    ''' <summary>
    ''' The unique key of the user.
    ''' </summary>
    Public Property UserId As Integer

    ''' <summary>
    ''' The exchange whose security has been selected.
    ''' </summary>
    Public Property ExchangeId As Integer

    ''' <summary>
    ''' The market in the exchange whose security has been selected.
    ''' </summary>
    Public Property MarketId As Integer

    ''' <summary>
    ''' The exchange token number of the security whose value has been modified.
    ''' </summary>
    Public Property Token As Integer

    ''' <summary>
    ''' Only in case of Arbitrage security, contains the ZALVITRO token number.
    ''' </summary>
    Public Property [ZALVITROToken] As Integer = -1

    ''' <summary>
    ''' Only in case of Arbitrage security, contains the NSE token number.
    ''' </summary>
    Public Property [NSEToken] As Integer = -1

    ''' <summary>
    ''' Alerts can also be set on Index 
    ''' </summary>
    Public Property [IndexName] As String = ""

    ''' <summary>
    ''' Previous count settled for this alert.
    ''' </summary>
    Public Property Count As Integer

    ''' <summary>
    ''' Time interval in seconds between alerts
    ''' </summary>
    Public Property Interval As Integer

    ''' <summary>
    ''' The date after which the alert cannot be invoked.
    ''' </summary>
    Public Property ValidUpTo As Date

    ''' <summary>
    ''' Any remarks passed by the user.
    ''' </summary>
    Public Property Remarks As String

    ''' <summary>
    ''' The trading symbol of the scrip, for which the User Alert is set for.
    ''' </summary>
    Public Property Symbol As String
#End Region

#Region "Functions"
    ''' <summary>
    ''' Whether the alert is set for the Market Watch or Index.
    ''' </summary>
    ''' <remarks>True : Index
    ''' False : Market Watch</remarks>
    Public ReadOnly Property Is_IndexAlert() As Boolean
        Get
            ' A blank or whitespace-only IndexName counts as a market watch alert.
            If String.IsNullOrWhiteSpace(IndexName) Then
                mstrSecurity_Index_Indentifier = "60"
                Return False
            Else
                mstrSecurity_Index_Indentifier = "69"
                Return True
            End If
        End Get
    End Property

    Public ReadOnly Property Is_Arbitrage As Boolean
        Get
            ' Both tokens must be above zero. The -1 defaults and zero both mean the alert is not
            ' arbitrage.
            If [ZALVITROToken] > 0 AndAlso [NSEToken] > 0 Then
                Return True
            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Example: MarketId 2 and Token 500 give "60,2||500||" plus the exchange string. An index
    ''' alert with Token 500 gives "69,500".
    ''' </summary>
    Public ReadOnly Property MBPMessageKey() As String
        Get
            Dim strMBPMessageKey As New System.Text.StringBuilder

            If Not Is_IndexAlert Then
                strMBPMessageKey.Append("60")
                strMBPMessageKey.Append(",")
                strMBPMessageKey.Append(MarketId)
                strMBPMessageKey.Append("||")
                strMBPMessageKey.Append(Token)
                strMBPMessageKey.Append("||")
                strMBPMessageKey.Append(gobjUtilityEMS.GetExchangeString(ExchangeId))
            Else
                strMBPMessageKey.Append("69")
                strMBPMessageKey.Append(",")
                strMBPMessageKey.Append(Token)
            End If

            Return strMBPMessageKey.ToString

        End Get
    End Property

    ''' <summary>
    ''' Meaningful only when Is_Arbitrage is True, because otherwise the -1 default token is
    ''' appended. Index alerts get an empty string.
    ''' </summary>
    Public ReadOnly Property ArbitrageMBPKey() As String
        Get
            Dim strArbitrageMBPKey As New System.Text.StringBuilder

            If Not Is_IndexAlert Then
                strArbitrageMBPKey.Append("60")
                strArbitrageMBPKey.Append(",")
                strArbitrageMBPKey.Append(MarketId)
                strArbitrageMBPKey.Append("||")

                ' The key uses the opposite exchange's token. Any exchange other than ZALVITRO takes
                ' the ZALVITRO side.
                If ExchangeId = EX_ZALVITRO_VALUE Then
                    strArbitrageMBPKey.Append(NSEToken)
                    strArbitrageMBPKey.Append("||")
                    strArbitrageMBPKey.Append(EX_NSE)
                Else
                    strArbitrageMBPKey.Append(ZALVITROToken)
                    strArbitrageMBPKey.Append("||")
                    strArbitrageMBPKey.Append(EX_ZALVITRO)
                End If
            End If

            Return strArbitrageMBPKey.ToString

        End Get
    End Property

#End Region

#Region "Overridden Functions"
    ''' <summary>
    ''' Example: ExchangeId 1, MarketId 2 and Token 500 give "60^1^2^500". An index alert with Token
    ''' 500 gives "69^500".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim mstrKey As New System.Text.StringBuilder
        ' This read sets mstrSecurity_Index_Indentifier before it is appended below. Without it
        ' the prefix would be missing.
        Dim mblnIsIndex As Boolean = Is_IndexAlert

        mstrKey.Append(mstrSecurity_Index_Indentifier)
        mstrKey.Append("^")
        If Not Is_IndexAlert Then

            mstrKey.Append(ExchangeId)
            mstrKey.Append("^")
            mstrKey.Append(MarketId)
            mstrKey.Append("^")
        End If
        mstrKey.Append(Token)

        Return mstrKey.ToString
    End Function
#End Region

End Class

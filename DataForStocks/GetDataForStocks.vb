Imports System.Threading
Imports HTTPRequestHelper
Imports Utilities.UtilitiesHelper

''' <summary>
''' The shared request facade the libraries use: posts name/value pairs to a servlet of the
''' connection parameters' server through HTTPHelper, with the login-key and thick-client pairs in
''' the last two places, and returns the reply text (or "1|error|0").
''' </summary>
Public Class GetDataForStocks

    ''' <summary>
    ''' Field positions of an order-stream message ('|'-separated). The order books read the same
    ''' message by position too: 1 activity, 2 internal id, 3 exchange name, 4 segment name,
    ''' 5 token, 9 order id, 11 pending, 13 disclosed pending, 14 filled, 18-20 broker/trader/branch,
    ''' 60 "BUY"/"SELL", 62 auction number, 69 last update time, 70 intraday/delivery.
    ''' </summary>
    Public Enum ORDERS
        MESSAGE_CODE = 0
        MARKET_ID = 6
        BUY_SELL = 7
        EXCHANGE_ORDER_NO = 8
        QUANTITY = 10
        DISCLOSED_QUANTITY = 12
        LIMIT_PRICE = 15
        TRIGGER_PRICE = 16
        EXTERNAL_FIELD = 26
        TURN_OVER_TIME = 27
        WORKSTATION_ID = 30
        RESERVED1 = 31
        EXTERNAL_FIELD2 = 32
        EXTERNAL_FIELD3 = 33
        EXTERNAL_FIELD4 = 34
        EXTERNAL_FIELD5 = 35
        EXTERNAL_FIELD6 = 36
        EXTERNAL_FIELD7 = 37
        EXTERNAL_FIELD8 = 38
        EXTERNAL_FIELD9 = 39
        EXTERNAL_FIELD10 = 40
        EXTERNAL_FIELD11 = 41
        EXTERNAL_FIELD12 = 42
        EXCHANGE_ID = 43
        SEGMENT_ID = 44
        USER_CODE = 52
        USER_ID = 53
        SCRIP_TYPE = 54
        SYMBOL = 55
        SERIES = 56
        EXPIRY_DATE = 57
        STRIKE_PRICE = 58
        OPTION_TYPE = 59
        EXCH_RECVD_TIME = 67
    End Enum

    ''' <summary>Raised while a synchronous request waits, so the caller can keep its window responsive.</summary>
    Public Shared Event ForceDoEvent()

    ''' <summary>Request time-out in milliseconds (0 keeps the framework's default).</summary>
    Public Shared HttpTimeOut As Integer
    Public Shared Use_SecureConnection As Boolean

    Private Shared mobjInstance As GetDataForStocks

    Private mobjConnectionParameters As UtilityConnParameters
    ''' <summary>Servlet names (as keys) that go over https.</summary>
    Public SecureServletList As Hashtable

    Public Shared ReadOnly Property GetInstance() As GetDataForStocks
        Get
            If mobjInstance Is Nothing Then mobjInstance = New GetDataForStocks
            Return mobjInstance
        End Get
    End Property

    Public Sub InitializeGetDataForStock(ByVal pobjConnectionParameters As UtilityConnParameters, ByVal pobjSecureServlets As Hashtable)
        mobjConnectionParameters = pobjConnectionParameters
        SecureServletList = pobjSecureServlets
    End Sub

    Public ReadOnly Property ConnectionParameters() As UtilityConnParameters
        Get
            Return mobjConnectionParameters
        End Get
    End Property

    Public ReadOnly Property UserId() As Long
        Get
            If mobjConnectionParameters Is Nothing Then Return 0
            Return mobjConnectionParameters.UserId
        End Get
    End Property

    ''' <summary>
    ''' Posts the pairs to pstrServlet. Names and values are parallel lists (arrays or ArrayLists,
    ''' or Nothing for none). An array's last two slots are filled with the login-key and
    ''' thick-client pairs; other lists get the two pairs added. With a delegate the request runs
    ''' on a thread, "" is returned and the reply goes to the delegate (a ResponseReturned, or a
    ''' ResponseReturnedForOrder called with an empty key).
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pobjNames As IList, ByVal pobjValues As IList, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing) As String
        Dim lobjNames As New List(Of String)
        Dim lobjValues As New List(Of String)
        If pobjNames IsNot Nothing Then
            For lintI As Integer = 0 To pobjNames.Count - 1
                lobjNames.Add(If(pobjNames(lintI) Is Nothing, Nothing, CStr(pobjNames(lintI))))
                lobjValues.Add(If(pobjValues Is Nothing OrElse lintI >= pobjValues.Count OrElse pobjValues(lintI) Is Nothing, "", CStr(pobjValues(lintI))))
            Next
        End If
        If pobjNames IsNot Nothing AndAlso pobjValues IsNot Nothing AndAlso pobjNames.Count <> pobjValues.Count Then
            Return "1|Parameter size mismatch|0"
        End If
        If mobjConnectionParameters Is Nothing Then Return "1|Connection parameters are not set|0"

        If Not (TypeOf pobjNames Is Array) OrElse lobjNames.Count < 2 Then
            lobjNames.Add(Nothing) : lobjValues.Add(Nothing)
            lobjNames.Add(Nothing) : lobjValues.Add(Nothing)
        End If
        lobjNames(lobjNames.Count - 2) = mobjConnectionParameters.LoginKeyName
        lobjValues(lobjValues.Count - 2) = If(mobjConnectionParameters.LoginKeyValue, "")
        lobjNames(lobjNames.Count - 1) = mobjConnectionParameters.ThickClientParameter
        lobjValues(lobjValues.Count - 1) = mobjConnectionParameters.ThickClientValue

        Dim lobjHTTPHelper As New HTTPHelper
        lobjHTTPHelper.Method = "Post"
        lobjHTTPHelper.TimeOut = HttpTimeOut
        If Not String.IsNullOrEmpty(mobjConnectionParameters.PROXYSERVER) Then
            lobjHTTPHelper.ProxyServer = mobjConnectionParameters.PROXYSERVER
            lobjHTTPHelper.ProxyPort = mobjConnectionParameters.PROXYPORT
            If Not String.IsNullOrEmpty(mobjConnectionParameters.PROXYUSER) Then
                lobjHTTPHelper.ProxyUserId = mobjConnectionParameters.PROXYUSER
                lobjHTTPHelper.ProxyUserPassword = mobjConnectionParameters.PROXYPASSWORD
            End If
        End If
        If pblnSecure OrElse Use_SecureConnection OrElse (SecureServletList IsNot Nothing AndAlso SecureServletList.ContainsKey(pstrServlet)) Then
            lobjHTTPHelper.Protocol = "https://"
        Else
            lobjHTTPHelper.Protocol = "http://"
        End If
        lobjHTTPHelper.Server = mobjConnectionParameters.SERVER
        lobjHTTPHelper.Servlet = pstrServlet
        lobjHTTPHelper.setValues(lobjNames.ToArray, lobjValues.ToArray)

        Try
            If pobjDelegate IsNot Nothing Then
                If TypeOf pobjDelegate Is HTTPHelper.ResponseReturnedForOrder Then
                    lobjHTTPHelper.isOrderBook = True
                    AddHandler lobjHTTPHelper.OnHTTPOrderResponseCompleted, CType(pobjDelegate, HTTPHelper.ResponseReturnedForOrder)
                Else
                    AddHandler lobjHTTPHelper.OnHTTPResponseCompleted, CType(pobjDelegate, HTTPHelper.ResponseReturned)
                End If
                lobjHTTPHelper.sendThread()
                Return ""
            End If
            Return SendWaiting(lobjHTTPHelper)
        Catch ex As Exception
            If UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1 Then Return "1|Connection with Server broken|0"
            Return "1|" & ex.Message & "|0"
        End Try
    End Function

    ''' <summary>Sends on a worker thread and raises ForceDoEvent until the reply is in; the worker's exception is thrown here.</summary>
    Private Function SendWaiting(ByVal pobjHTTPHelper As HTTPHelper) As String
        Dim lstrResult As String = Nothing
        Dim lobjError As Exception = Nothing
        Dim lobjWorker As New Thread(Sub()
                                         Try
                                             lstrResult = pobjHTTPHelper.send()
                                         Catch ex As Exception
                                             lobjError = ex
                                         End Try
                                     End Sub)
        lobjWorker.IsBackground = True
        lobjWorker.Start()
        Dim lblnPump As Boolean = True
        While Not lobjWorker.Join(10)
            If lblnPump Then
                Try
                    RaiseEvent ForceDoEvent()
                Catch ex As Exception
                    lblnPump = False
                End Try
            End If
        End While
        If lobjError IsNot Nothing Then Throw lobjError
        Return lstrResult
    End Function

End Class

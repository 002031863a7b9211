' Keeps the module's shared SQL connections open and builds the HTTP requests the application
' sends to its servers. Each StateChange handler reopens its global connection when it reaches
' Closed, or creates it through LocalDbUtilitySQL while the global is still Nothing, unless
' gblnMDIClosing is set. ReadPortsInGlobalVar and ReadSettingsInGlobalVars copy the current
' settings file into module-wide globals. CheckIfAllConnectionValuesAvaiable then checks those
' globals and may rewrite gstrBroadcastMode, so the readers must run before it. The HTTP helpers
' build a fresh HTTPHelper from the same globals (proxy, protocol, server, compression), append
' the thick-client and login-key pair to the caller's parameters, and return the server reply or a
' pipe-delimited error string starting with "1|".
Imports System.Windows.Forms.Form
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient
Imports DataForStocks
Imports HTTPRequestHelper
Imports Constants
Imports System.Collections
Imports System.Net.NetworkInformation
Imports Infrastructure.Utilities
Imports SocketConnection
Imports InheritedList

Partial Module modMDI

    'Various Connection related Variables

    Public Sub OnSQLMastersConnStateChanged(sender As Object, e As StateChangeEventArgs)
        ' The test is only for Closed, so any transition that ends in Closed is answered by an
        ' immediate reopen. Every exception, including a failed reopen, is swallowed, so the
        ' handler never throws back into the connection that raised the event.
        Try
            ' Reconnecting is skipped while the main window is closing, so connections closed
            ' during shutdown stay closed instead of being reopened by their own Closed event.
            If gblnMDIClosing = False Then
                If gobjSQLMastersConn Is Nothing Then
                    ' While the global has not been created yet, it is handed to OpenDatabase
                    ' itself together with the database name.
                    Utilities.LocalDbUtilitySQL.OpenDatabase(gobjSQLMastersConn, "Masters_Express", "")
                ElseIf gobjSQLMastersConn.State = ConnectionState.Closed Then
                    gobjSQLMastersConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing To Do
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same reopen-or-create pattern as the masters handler, for the screens connection
    ''' and its database name.
    ''' </summary>
    Public Sub OnSQLScreensConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLScreensConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenDatabase(gobjSQLScreensConn, "Screens_Express", "")
                ElseIf gobjSQLScreensConn.State = ConnectionState.Closed Then
                    gobjSQLScreensConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing To Do
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same pattern again for the global user-screens connection.
    ''' </summary>
    Public Sub OnSQLGlobalUserScreensConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjSQLGlobalUserScreensConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenDatabase(gobjSQLGlobalUserScreensConn, "UserScreenFields_Express", "")
                ElseIf gobjSQLGlobalUserScreensConn.State = ConnectionState.Closed Then
                    gobjSQLGlobalUserScreensConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing To Do
        End Try
    End Sub
    ''' <summary>
    ''' Transaction connections are opened per user: OpenUserSpecificDatabase gets the logged-in
    ''' user's id, DATABASE_TRANSACTION and the startup folder. If gobjUtilityLoginDetails is not
    ''' set yet, the resulting exception is caught and nothing is opened.
    ''' </summary>
    Public Sub OnTransactionConnStateChange(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjTransactionConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                ElseIf gobjTransactionConn.State = ConnectionState.Closed Then
                    gobjTransactionConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing to do
        End Try
    End Sub
    ''' <summary>
    ''' Opens the same DATABASE_TRANSACTION database as the other transaction handlers, but holds it
    ''' in its own global connection, so each consumer reconnects independently.
    ''' </summary>
    Public Sub OnOrdTransactionConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjOrdTransactionConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                ElseIf gobjOrdTransactionConn.State = ConnectionState.Closed Then
                    gobjOrdTransactionConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing to do
        End Try
    End Sub

    ''' <summary>
    ''' Quote entry keeps a separate connection to the user's transaction database and uses the same
    ''' reconnect rules.
    ''' </summary>
    Public Sub OnQuoteEntryTransactionConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjQuoteEntryConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjQuoteEntryConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                ElseIf gobjQuoteEntryConn.State = ConnectionState.Closed Then
                    gobjQuoteEntryConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing to do
        End Try
    End Sub
    ''' <summary>
    ''' Gives the Trd connection its own handle on the user's transaction database.
    ''' </summary>
    Public Sub OnTrdTransactionConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjTrdTransactionConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjTrdTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                ElseIf gobjTrdTransactionConn.State = ConnectionState.Closed Then
                    gobjTrdTransactionConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing to do
        End Try
    End Sub
    ''' <summary>
    ''' Gives the Net connection its own handle on the user's transaction database.
    ''' </summary>
    Public Sub OnNetTransactionConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjNetTransactionConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                ElseIf gobjNetTransactionConn.State = ConnectionState.Closed Then
                    gobjNetTransactionConn.Open()
                End If
            End If
        Catch ex As Exception
            'Nothing to do
        End Try
    End Sub
    ''' <summary>
    ''' Gives the LTP update connection its own handle on the user's transaction database.
    ''' </summary>
    Public Sub OnLTPUpdConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjLTPUpdConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjLTPUpdConn, gobjUtilityLoginDetails.UserId, DATABASE_TRANSACTION, Application.StartupPath, "")
                ElseIf gobjLTPUpdConn.State = ConnectionState.Closed Then
                    gobjLTPUpdConn.Open()
                End If
            End If
        Catch ex As Exception
            'nothing to do
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the transaction handlers, this one passes False rather than the startup path when it
    ''' first opens the user's screen-fields database.
    ''' </summary>
    Public Sub OnUserScreenFieldsConnStateChanged(sender As Object, e As StateChangeEventArgs)
        Try
            If gblnMDIClosing = False Then
                If gobjUserScreenFieldsConn Is Nothing Then
                    Utilities.LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, DATABASE_USER_SCREEN_FIELDS, False, "")
                ElseIf gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                    gobjUserScreenFieldsConn.Open()
                End If
            End If
        Catch ex As Exception
            'nothing to do
        End Try
    End Sub

    ''' <summary>
    ''' Every read returns SocketHelper.Compression_Normal. The setter stores nothing, so a value
    ''' assigned here, such as the one ReadSettingsInGlobalVars sets, does not change what is read
    ''' back.
    ''' </summary>
    Property SocketCompressionType() As String
        Get
            Return SocketHelper.Compression_Normal
        End Get
        Set(ByVal value As String)
        End Set
    End Property


    ''' <summary>
    ''' Purpose : To replace exchange shortnames with particular shortname for exchanges
    ''' </summary>
    Public Sub ReplaceExchangeNames()
        Dim intCount As Integer

        ' ValidExhangeIDs and EXCHANGES are read by the same index, so EXCHANGES must be at least
        ' as long. For example, if ValidExhangeIDs(2) equals EX_MCX_VALUE, then EX_MCX becomes
        ' EXCHANGES(2). IDs that match no constant are ignored. If an ID appears twice, the later
        ' index wins.
        For intCount = 0 To (gobjUtilityEMS.ValidExhangeIDs.Length - 1)
            If gobjUtilityEMS.ValidExhangeIDs(intCount) = EX_ZALVITRO_VALUE Then
                EX_ZALVITRO = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = EX_NSE_VALUE Then
                EX_NSE = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = EX_MCX_VALUE Then
                EX_MCX = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = EX_NCDEX_VALUE Then
                EX_NCDEX = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = EX_NMCE_VALUE Then
                EX_NMCE = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = EX_USE_VALUE Then
                EX_USE = gobjUtilityEMS.EXCHANGES(intCount)
            ElseIf gobjUtilityEMS.ValidExhangeIDs(intCount) = EX_DGCX_VALUE Then
                EX_DGCX = gobjUtilityEMS.EXCHANGES(intCount)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads connection mode, broadcast and interactive addresses from the settings file into
    ''' globals. CheckIfAllConnectionValuesAvaiable later validates them.
    ''' </summary>
    Public Sub ReadPortsInGlobalVar()
        Dim objConnPorts As New ConnPorts
        Try

            ' The globals are blanked first, so if ReadPorts fails they stay empty rather than
            ' keep values from an earlier settings file. The validator then reports them as
            ' missing.
            gstrConnectionMode = ""
            gstrBroadcastReceiveIP = ""
            gstrBroadcastServerIP = ""
            gstrInteractiveIP = ""
            gstrBroadcastMode = ""
            gblnBroadcastOverHTTP = False

            ' gstrCurrSettingsFile must already name the active settings file.
            objConnPorts.ReadPorts(gstrCurrSettingsFile)

            gstrConnectionMode = objConnPorts.ConnectionMode
            gstrBroadcastReceiveIP = objConnPorts.BroadcastReceiveIP
            gstrBroadcastServerIP = objConnPorts.BroadcastServerIP
            gstrInteractiveIP = objConnPorts.InteractiveIP
            gstrBroadcastMode = objConnPorts.BroadcastMode
            gblnBroadcastOverHTTP = objConnPorts.BroadCastOverHTTP
        Catch ex As Exception
            ' Failures are only written to the console. The caller gets no signal and must rely on
            ' the later validation.
            Console.WriteLine(ex.Message)
        Finally
            objConnPorts = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Purpose : To read all settings in Global variable
    ''' </summary>
    Public Sub ReadSettingsInGlobalVars()
        ' Copies server, proxy, FTP, timer, HTTP and socket settings from the current settings
        ' file into globals and into the connection-parameters object used by the HTTP helpers.
        Dim objConnSettings As New ConnSettings

        Try
            ' If ReadSettings throws, no assignment below runs, and every global keeps its
            ' previous value.
            objConnSettings.ReadSettings(gstrCurrSettingsFile)
            ' This must be assigned before the HTTP helpers run, because they read SERVER, the
            ' proxy fields and the login-key pair from it without a null check.
            gobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
            gobjUtilityConnParameters.SERVER = objConnSettings.Server
            gobjUtilityConnParameters.PROXYSERVER = objConnSettings.ProxyServer
            gobjUtilityConnParameters.PROXYPORT = objConnSettings.ProxyPort
            gobjUtilityConnParameters.PROXYUSER = objConnSettings.ProxyUser
            gobjUtilityConnParameters.PROXYPASSWORD = objConnSettings.ProxyPassword
            gblnVSATUser = objConnSettings.VSATUser

            gstrFtpServer = objConnSettings.FtpServer
            gstrFtpUserName = objConnSettings.FtpUserName
            gstrFtpPassword = objConnSettings.FtpPassword
            gstrFtpPath = objConnSettings.FtpPath
            gstrFtpMastersFileName = objConnSettings.FtpMastersFileName
            gstrFtpScreensFileName = objConnSettings.FtpScreensFileName
            gstrFtpCommoditiesFileName = objConnSettings.FtpCommoditiesFileName
            glngLockInterval = objConnSettings.LockInterval
            glngLogOutInterval = objConnSettings.LogOutTime

            gintHTTPTimeOut = objConnSettings.HTTPTimeOut
            ' One timeout value feeds both gintHTTPTimeOut for the helpers in this module and the
            ' shared GetDataForStocks timeout.
            GetDataForStocks.HttpTimeOut = objConnSettings.HTTPTimeOut
            gblnHTTPCompressed = objConnSettings.HTTPCompressed
            gblnSecureConnection = objConnSettings.UseSecureHTTP
            SocketCompressionType = objConnSettings.SocketCompression


            gblnCombinedMBP = objConnSettings.CombinedMBP
            ' The stocks data object is created after the timeout, compression and CombinedMBP
            ' values are set. The secure-connection flag below is set afterwards.
            gobjGetDataForStocks = GetNewDataForStocksObject()

            ' Mirrors gblnSecureConnection into both GetDataForStocks and the connection
            ' parameters, so both request paths agree on http versus https.
            If gblnSecureConnection Then
                GetDataForStocks.Use_SecureConnection = True
                gobjUtilityConnParameters.UserSecureHTTP = True
            Else
                GetDataForStocks.Use_SecureConnection = False
                gobjUtilityConnParameters.UserSecureHTTP = False
            End If
            gblnDirectBroadcastConfigured = objConnSettings.Multicast
        Catch ex As Exception
            ' If a property read fails partway through, the globals assigned before it keep their
            ' new values and the rest keep their old ones. The error is only logged.
            Infrastructure.Logger.WriteLog("Error in ReadSettingsInGlobalVars : " & ex.Message)
        Finally
            objConnSettings = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Purpose : To check if all values needed for launching application are available.
    ''' </summary>
    Public Function CheckIfAllConnectionValuesAvaiable() As String
        ' The result is "" when every check passes. Otherwise it is the message of the first
        ' failing check, and the checks below stop there.
        CheckIfAllConnectionValuesAvaiable = ""

        'Replace all nullable variables with ""
        ReplaceNullableVariablesWithBlank()

        'Following code has to be called for validation.
        If Not gobjUtilityConnParameters Is Nothing Then 'To prevent error if not nothing
            ' Nothing, empty and whitespace-only server values are all rejected.
            If gobjUtilityConnParameters.SERVER Is Nothing OrElse gobjUtilityConnParameters.SERVER.Trim.Length = 0 Then
                Return "Application Server IP is required."
            End If
        Else
            Return "Application Server IP is required."
        End If

        ' ReplaceNullableVariablesWithBlank has run above, so these globals are not Nothing and
        ' Trim cannot throw here.
        If gstrInteractiveIP.Trim.Length = 0 Then
            Return "Interactive IP and Port are required."
        End If
        If gstrBroadcastServerIP.Trim.Length = 0 Then
            Return "BroadCastServer IP and Port are required."
        End If

        ' Modes are compared exactly and case-sensitively. Any non-blank value other than the four
        ' listed passes with no mode-specific check.
        If gstrConnectionMode.Trim.Length = 0 Then
            Return "Connection Mode is required."
        ElseIf gstrConnectionMode = "DIALUP" Then
            If gstrBroadcastServerIP.Trim.Length = 0 Then
                Return "For Dial up Broadcast Server IP and Port are required."
            End If
            ' Validation also sets the broadcast mode. DIALUP forces TCP whatever the settings
            ' file held.
            gstrBroadcastMode = "TCP"
        ElseIf gstrConnectionMode = "VSAT" OrElse gstrConnectionMode = "LEASEDLINE" Then
            If gstrBroadcastServerIP.Trim.Length = 0 OrElse gstrBroadcastReceiveIP.Trim.Length = 0 Then
                Return "For VSAT and Leased Line Broadcast Server IP and Port and Broadcast Receive IP and Port are required."
            End If
            ' VSAT and LEASEDLINE force UDP and also need a receive IP.
            gstrBroadcastMode = "UDP"
        ElseIf gstrConnectionMode = "LOCALLAN" Then
            ' Only LOCALLAN keeps the broadcast mode from the settings file. It must not be blank.
            ' UDP and MULTICAST get their own address checks, and any other value passes
            ' unchecked.
            If gstrBroadcastMode.Trim.Length = 0 Then
                Return "For Local LAN Broadcast mode is required."
            ElseIf gstrBroadcastMode = "UDP" Then
                If gstrBroadcastServerIP.Trim.Length = 0 Then
                    Return "For Local Lan in UDP Broadcast Server IP and Port and Broadcast Receive Port are required."
                End If
            ElseIf gstrBroadcastMode = "MULTICAST" Then
                If gstrBroadcastReceiveIP.Trim.Length = 0 Then
                    Return "For Local Lan in Multicast Broadcast Server IP and Port are required."
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Purpose : To replace nullable variables with "" if nothing
    ''' </summary>
    Public Sub ReplaceNullableVariablesWithBlank()
        ' Turns only Nothing into "". Strings that are already set, including whitespace, are left
        ' unchanged.
        If gstrConnectionMode Is Nothing Then gstrConnectionMode = ""
        If gstrBroadcastReceiveIP Is Nothing Then gstrBroadcastReceiveIP = ""
        If gstrBroadcastServerIP Is Nothing Then gstrBroadcastServerIP = ""
        If gstrInteractiveIP Is Nothing Then gstrInteractiveIP = ""
        If gstrBroadcastMode Is Nothing Then gstrBroadcastMode = ""
    End Sub

    ''' <summary>
    ''' Lets the message loop run only when GetInputState reports pending mouse or keyboard input,
    ''' so code in long loops can call it often without pumping the queue each time.
    ''' </summary>
    Public Sub ForceDoEvent()
        Dim lngVal As Long

        Try
            lngVal = GetInputState()
        Catch ex As Exception When TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            ' Where user32 isn't there (Mono on Linux) the queue is pumped on every call.
            lngVal = 1
        End Try
        ' The Long converts to Boolean, so any nonzero result runs DoEvents.
        If lngVal Then Application.DoEvents()
    End Sub

#Region "HTTP Helper"

#Region "Default Server Requests"

    ''' <summary>
    ''' Sends the same kind of POST as GetDataFromServer but asks the helper for the server
    ''' certificate. Any exception from that request yields Nothing.
    ''' </summary>
    Public Function GetCertificate(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String) As System.Security.Cryptography.X509Certificates.X509Certificate
        Dim objHTTPHelper As New HTTPHelper
        Dim objCertificate As System.Security.Cryptography.X509Certificates.X509Certificate = Nothing

        'Set Values
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut
        objHTTPHelper.IsExpect100Continue = gbln100Continues

        'Proxy Settings
        If Not gobjUtilityConnParameters.PROXYSERVER Is Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If Not gobjUtilityConnParameters.PROXYUSER Is Nothing Then
                objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        ' Here the protocol depends only on gblnSecureConnection. The servlet secure list
        ' consulted by the other helpers is not checked.
        If gblnSecureConnection Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed

        ' The caller's arrays are changed in place and must reserve their last two slots. With
        ' three-element arrays, index 2 gets the thick-client pair, index 1 the login-key pair,
        ' and only index 0 carries the caller's own value. Arrays shorter than two throw here,
        ' before the Try.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            objCertificate = objHTTPHelper.GetCertificate()

        Catch ex As Exception
            'Do Nothing
        End Try
        Return objCertificate
    End Function

    ''' <summary>
    ''' Builds and sends one POST to the application server. It either returns the reply text, or
    ''' returns "" at once and delivers the reply through the supplied delegate.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, _
    Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Dim objHTTPHelper As HTTPHelper

        ' Lengths are checked before anything is written into the arrays, so a mismatched call
        ' leaves the caller's arrays untouched.
        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        objHTTPHelper = New HTTPHelper

        'Set Values
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut
        objHTTPHelper.IsExpect100Continue = gbln100Continues

        'Proxy Settings
        If Not gobjUtilityConnParameters.PROXYSERVER Is Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If Not gobjUtilityConnParameters.PROXYUSER Is Nothing Then
                objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If

        ' The caller's pblnSecure is replaced by IsServletInSecureList, so https is used when the
        ' servlet is on that list or the global secure flag is set, whatever was passed in.
        pblnSecure = IsServletInSecureList(pstrServlet)

        If pblnSecure OrElse gblnSecureConnection Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed
        ' The order number and order-book flag are passed to the helper. The flag also picks which
        ' completion event is used below.
        objHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        objHTTPHelper.isOrderBook = pblnIsOrderBook

        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            'Get Url
            If Not pobjDelegate Is Nothing Then
                If pblnIsOrderBook = False Then
                    AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                    objHTTPHelper.sendThread()
                    Return ""
                Else
                    AddHandler objHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                    objHTTPHelper.sendThread()
                    Return ""
                End If
            Else
                ' Without a delegate the call blocks until the helper's send returns the reply
                ' text.
                Return objHTTPHelper.send()
            End If
        Catch ex As Exception
            ' UCase makes the match case-insensitive. A closed connection maps to a fixed message,
            ' and any other failure becomes "1|" plus the exception message plus "|0".
            If UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1 Then
                Return "1|Connection with Server broken|0"
            Else
                Return "1|" + ex.Message + "|0"
            End If
        End Try
    End Function


#End Region

#Region "Interactive Server Requests"

    ''' <summary>
    ''' Same as GetDataFromServer but aimed at the interactive server. Server becomes
    ''' gstrInteractiveIP with "/stocks" appended, so "host:port" gives "host:port/stocks".
    ''' IsExpect100Continue is not set, so the helper's own default applies.
    ''' </summary>
    Public Function GetDataFromInteractiveServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, _
    Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String

        Dim objHTTPHelper As HTTPHelper

        If pstrParameters.Length <> pstrValues.Length Then
            Return "1|Parameter size mismatch|0"
        End If

        objHTTPHelper = New HTTPHelper

        'Set Values
        objHTTPHelper.Method = "Post"
        objHTTPHelper.TimeOut = gintHTTPTimeOut

        'Proxy Settings
        If Not gobjUtilityConnParameters.PROXYSERVER Is Nothing Then
            objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
            If Not gobjUtilityConnParameters.PROXYUSER Is Nothing Then
                objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
                objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
            End If
        End If
        ' As in GetDataFromServer, the secure list overrides the caller's pblnSecure.
        pblnSecure = IsServletInSecureList(pstrServlet)

        If pblnSecure OrElse gblnSecureConnection Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If

        objHTTPHelper.Server = gstrInteractiveIP & "/stocks"
        objHTTPHelper.Servlet = pstrServlet
        objHTTPHelper.CompressData = gblnHTTPCompressed
        objHTTPHelper.OrderNumberForCancel = pstrOrderNumber
        objHTTPHelper.isOrderBook = pblnIsOrderBook

        ' The same two-slot rule applies: the last two array entries are overwritten with the
        ' thick-client and login-key pairs.
        pstrParameters(pstrParameters.Length - 1) = gobjUtilityConnParameters.ThickClientParameter
        pstrValues(pstrValues.Length - 1) = gobjUtilityConnParameters.ThickClientValue
        pstrParameters(pstrParameters.Length - 2) = gobjUtilityConnParameters.LoginKeyName
        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            pstrValues(pstrValues.Length - 2) = ""
        Else
            pstrValues(pstrValues.Length - 2) = gobjUtilityConnParameters.LoginKeyValue
        End If
        objHTTPHelper.setValues(pstrParameters, pstrValues)

        Try
            'Get Url
            If Not pobjDelegate Is Nothing Then
                If pblnIsOrderBook = False Then
                    AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
                    objHTTPHelper.sendThread()
                    Return ""
                Else
                    AddHandler objHTTPHelper.OnHTTPOrderResponseCompleted, pobjDelegate
                    objHTTPHelper.sendThread()
                    Return ""
                End If

            Else
                Return objHTTPHelper.send()
            End If
        Catch ex As Exception
            ' Errors map to the same pipe-delimited strings as GetDataFromServer, so callers can
            ' parse both helpers alike.
            If UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1 Then
                Return "1|Connection with Server broken|0"
            Else
                Return "1|" + ex.Message + "|0"
            End If
        End Try
    End Function

#End Region

#Region "Default HTTP Server Request"

    ''' <summary>
    ''' Hashtable form: each value is a string array, and the request always runs synchronously on a
    ''' new helper stored in the module-level gobjHTTPHelper.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pstrServlet As String, ByVal pobjParameters As Hashtable, Optional ByVal pblnSecure As Boolean = False) As String
        ' The login key goes into its own two-element array, and only index 0 is filled.
        Dim strUseLoginKey() As String = New String(1) {}

        Dim strReturnValue, strThisParameter(1) As String

        'Set Values
        gobjHTTPHelper = New HTTPHelper
        gobjHTTPHelper.Method = "Post"
        gobjHTTPHelper.TimeOut = gintHTTPTimeOut
        gobjHTTPHelper.IsExpect100Continue = gbln100Continues

        'Proxy Settings
        If Not gobjUtilityConnParameters.PROXYSERVER Is Nothing Then
            gobjHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER
            gobjHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT
        End If
        ' Proxy credentials are applied on their own, whenever the user name is non-empty, even if
        ' no proxy server is set.
        If Not gobjUtilityConnParameters.PROXYUSER Is Nothing AndAlso gobjUtilityConnParameters.PROXYUSER <> "" Then
            gobjHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER
            gobjHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD
        End If

        ' The secure list again overrides the caller's pblnSecure before the protocol is chosen.
        pblnSecure = IsServletInSecureList(pstrServlet)
        If pblnSecure OrElse gblnSecureConnection Then
            gobjHTTPHelper.Protocol = "https://"
        Else
            gobjHTTPHelper.Protocol = "http://"
        End If
        gobjHTTPHelper.Server = gobjUtilityConnParameters.SERVER
        gobjHTTPHelper.Servlet = pstrServlet

        strThisParameter(0) = gobjUtilityConnParameters.ThickClientValue
        ' Hashtable.Add throws if the key already exists, and this happens outside the Try.
        ' Passing the same table to a second call, or a table that already holds the thick-client
        ' or login-key name, raises ArgumentException to the caller.
        pobjParameters.Add(gobjUtilityConnParameters.ThickClientParameter, strThisParameter)

        If gobjUtilityConnParameters.LoginKeyValue Is Nothing Then
            strUseLoginKey(0) = ""
        Else
            strUseLoginKey(0) = gobjUtilityConnParameters.LoginKeyValue
        End If
        gobjHTTPHelper.CompressData = gblnHTTPCompressed

        pobjParameters.Add(gobjUtilityConnParameters.LoginKeyName, strUseLoginKey)

        ' The caller's table now holds the two added pairs, and this call hands the helper the
        ' whole table.
        gobjHTTPHelper.setValues(pobjParameters)

        'Get Url

        Try
            ' The connection-broken case returns at once. Other failures produce "1|" plus the
            ' message plus "|", which is returned below in place of a reply.
            strReturnValue = gobjHTTPHelper.send()
        Catch ex As Exception 'To handle the case where Connection broke
            If UCase(ex.Message).IndexOf("CONNECTION WAS CLOSED") > -1 Then
                Return "1|Connection with Server broken|0"
            Else
                strReturnValue = "1|" + ex.Message + "|"
            End If
        End Try

        Return strReturnValue

    End Function

#End Region

#End Region

End Module

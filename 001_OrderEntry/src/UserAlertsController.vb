' Keeps a user's price and index alerts in memory and passes live market messages to the alert
' objects that watch them. The constructor loads active, unexpired alerts and their detail rows
' from the user's local SQLite database, marks expired rows inactive, builds one UserAlertThread
' per alert, and starts a background pump. Other code pushes raw messages into a synchronized
' queue through AddBroadcast; the pump thread drains it, turns each message into a caret key with
' GetKey, and hands it to the matching alert thread and arbitrage thread. Alert hits come back
' through HandleAlertHit into the global hit list. AlertAdded, AlertEdited and AlertDeleted keep
' the three tables in step with database changes and send open or close subscription messages over
' the socket.
Imports System.Text
Imports System.Threading
Imports Finisar
Imports Infrastructure
Imports InheritedList
Imports RecordSplitter
Imports Utilities.UtilitiesHelper

Public Class UserAlertsController

#Region "Private Members"
    ''' <summary>
    ''' Alert threads keyed by UserAlert.ToString(), the same key used in mobjAlerts, so both tables
    ''' must be added to and removed from together.
    ''' </summary>
    Private mobjAlertThreads As New Hashtable
    ''' <summary>
    ''' Cached alerts keyed by UserAlert.ToString(); each value carries its UserAlertDetails rows.
    ''' </summary>
    Private mobjAlerts As New Hashtable
    ''' <summary>
    ''' Maps the market-by-price key of the other exchange of an arbitrage alert to that alert's
    ''' thread, so quotes from either exchange reach the same thread.
    ''' </summary>
    Private mobjArbitrageCollection As New Hashtable
    ''' <summary>
    ''' Read by the pump on every loop; setting it ends the pump thread.
    ''' </summary>
    Private _StopBroadcastPump As Boolean
    Private mobjBroadCastQueue As Queue
    ''' <summary>
    ''' Thread-safe wrapper over mobjBroadCastQueue; it stays Nothing until StartAcceptingBroadCast
    ''' runs, and AddBroadcast drops messages until then.
    ''' </summary>
    Private mobjBroadcastSyncQueue As Queue
    Private mobjBroadcastWinProcThread As Thread
    Private mobjBroadCastThread As Thread
    ''' <summary>
    ''' Holds the message currently being handled by the pump thread.
    ''' </summary>
    Private mstrBroadcastStream As String
#End Region
#Region "Constructor"

    ''' <summary>
    ''' The order matters: threads are built from the alerts CacheAlerts loads, and the pump starts
    ''' last so no message is handled before every thread exists. If the database cannot be opened,
    ''' nothing is loaded and the queue is never created.
    ''' </summary>
    Public Sub New()
        Try
            If LocalDbUtility.OpenUserSpecificDatabase(gobjUserAlertConnection, gobjUtilityLoginDetails.UserId, Constants.General.DATABASE_USER_ALERTS, False) Then
                CacheAlerts()
                DeactiveElapesedAlerts()
                InitializeAlertsThreads()
                StartAcceptingBroadCast()
            Else
                Console.WriteLine("Unable to fetch database connection.")
                Logger.WriteLog("Unable to fetch database connection.")
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while Starting UserAlertManager " + ex.Message)
            Logger.WriteLog("Error while Starting UserAlertManager " + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every active, unexpired alert joined with its detail rows; one UserAlert is built per
    ''' alert and one UserAlertDetails per joined row.
    ''' </summary>
    Private Sub CacheAlerts()
        Dim dataRow As DataRow
        Dim intAlertId As Integer
        Dim objUserAlert As UserAlert = Nothing

        ' The connection is a shared global, so every read and write on it in this class runs
        ' under this lock.
        SyncLock gobjUserAlertConnection
            Dim objDataAdapter As SQLite.SQLiteDataAdapter = Nothing
            Dim objDataSet As New DataSet
            Dim objCmd As SQLite.SQLiteCommand = Nothing
            Try
                objCmd = gobjUserAlertConnection.CreateCommand
                objCmd.CommandType = CommandType.Text
                ' UAValidUpto is compared as text; the fixed-width, zero-padded yyyy-MM-dd
                ' HH:mm:ss form makes string order match time order, e.g. '2…-03-05 09:00:00'
                ' sorts before '2…-03-05 10:00:00'.
                objCmd.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UASymbol,UAToken,UANSEToken,UABSEToken,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS  " & _
                                     ",UADPriceType,UADType,UADValueType,UADValue,UADCount  " & _
                                     "FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID  " & _
                                     "Where UAActive = 1 and UAValidUpto >= '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'  and UAROWSTATE >0 AND UADROWSTATE > 0"


                objDataAdapter = New SQLite.SQLiteDataAdapter(objCmd)
                objDataAdapter.Fill(objDataSet)
                ' Rows of one alert are grouped only while they arrive one after another; a new
                ' UserAlert starts each time UAID changes from the previous row.
                For intRecordsCount As Integer = 0 To objDataSet.Tables(0).Rows.Count - 1
                    dataRow = objDataSet.Tables(0).Rows(intRecordsCount)
                    ' intAlertId starts at 0, so the first row with a non-zero UAID always starts
                    ' a new alert.
                    If intAlertId <> dataRow("UAID") Then
                        objUserAlert = New UserAlert
                        intAlertId = dataRow("UAID")
                        objUserAlert.AlertId = intAlertId
                        objUserAlert.UserId = dataRow("UAUSID")
                        objUserAlert.ExchangeId = dataRow("UAEXID")
                        objUserAlert.MarketId = dataRow("UASegmentId")
                        objUserAlert.Token = dataRow("UAToken")
                        objUserAlert.Symbol = LocalDbUtility.GetStringValue(dataRow("UASymbol"))
                        ' The UABSEToken column fills the ZALVITROToken property.
                        objUserAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(dataRow("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER)
                        objUserAlert.NSEToken = LocalDbUtility.GetFormattedValue(dataRow("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER)
                        objUserAlert.IndexName = LocalDbUtility.GetStringValue(dataRow("UAIndexName"))
                        objUserAlert.Count = dataRow("UACount")
                        objUserAlert.Interval = dataRow("UAInterval")
                        objUserAlert.ValidUpTo = dataRow("UAValidUpto")
                        objUserAlert.Remarks = LocalDbUtility.GetStringValue(dataRow("UAREMARKS"))
                        ' Only the first alert with a given key is stored; the detail rows that
                        ' follow are still added to the object just built.
                        If Not mobjAlerts.Contains(objUserAlert.ToString) Then
                            mobjAlerts.Add(objUserAlert.ToString(), objUserAlert)
                        End If
                    End If
                    Dim objUADs As New UserAlertDetails
                    With objUADs
                        .AlertID = dataRow("UAID")
                        .PriceType = dataRow("UADPriceType")
                        .Type = dataRow("UADType")
                        .ValueType = dataRow("UADValueType")
                        .Value = dataRow("UADValue")
                        .NoOfTimesHit = dataRow("UADCount")
                    End With
                    ' objUserAlert is always set here because the first row always takes the
                    ' branch above.
                    objUserAlert.UserAlertDetails.Add(objUADs)
                Next
            Catch ex As Exception
                Logger.WriteLog("Error while Fetching Alerts from DataBase." & ex.Message)
            Finally
                If objDataAdapter IsNot Nothing Then objDataAdapter = Nothing
                If objDataSet IsNot Nothing Then objDataSet = Nothing
            End Try
        End SyncLock


    End Sub

    ''' <summary>
    ''' Marks every alert whose validity time has passed as inactive and stamps who and when, using
    ''' the same text comparison of dates as CacheAlerts.
    ''' </summary>
    Private Sub DeactiveElapesedAlerts()
        SyncLock gobjUserAlertConnection
            Dim objCmd As SQLite.SQLiteCommand = gobjUserAlertConnection.CreateCommand
            Try
                objCmd.CommandType = CommandType.Text

                objCmd.CommandText = " Update UserAlerts Set UAActive = 0, UALastUpdatedAt = '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "',UALastUpdatedBy = " & gobjUtilityLoginDetails.UserId & _
                                     " Where UAValidUpto < '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'"
                objCmd.ExecuteNonQuery()
            Catch ex As Exception
                Logger.WriteLog("Error in DeactiveElapsedAlerts." & ex.Message)
            Finally
                If objCmd IsNot Nothing Then objCmd = Nothing
            End Try
        End SyncLock

    End Sub
    ''' <summary>
    ''' Builds a thread for each cached alert and wires its AlertHit event to HandleAlertHit. For
    ''' arbitrage alerts in the equity segment it also registers the thread under the key of the
    ''' other exchange, in the form GetKey produces for market-by-price messages:
    ''' MESSAGE_MARKET_BY_PRICE_DECIMAL ^ other exchange ^ market ^ other exchange's token.
    ''' </summary>
    Private Sub InitializeAlertsThreads()
        Dim strMBPMessage As String = ""
        For Each strKey As String In mobjAlerts.Keys
            Dim objUserAlert As UserAlert = mobjAlerts(strKey)
            Dim objUserAlertThread As New UserAlertThread(objUserAlert)
            AddHandler objUserAlertThread.AlertHit, AddressOf HandleAlertHit
            ' A duplicate key keeps the first thread; the new one still has its handler attached.
            If (Not mobjAlertThreads.Contains(strKey)) Then mobjAlertThreads.Add(strKey, objUserAlertThread)
            If (objUserAlert.Is_Arbitrage AndAlso objUserAlert.MarketId = Constants.General.SELRANEX_EQUITY_VALUE) Then
                Dim sbKey As New StringBuilder
                sbKey.Append(Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_DECIMAL)
                sbKey.Append("^")
                ' Alerts on the ZALVITRO exchange watch the NSE token, and NSE alerts watch the
                ' ZALVITRO token, so a quote from the other exchange also reaches this alert.
                If objUserAlert.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                    sbKey.Append(Constants.General.EX_NSE_VALUE)  ' other Exchange for Arbitrage
                    sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                    sbKey.Append(objUserAlert.MarketId)
                    sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                    sbKey.Append(objUserAlert.NSEToken)
                    strMBPMessage = sbKey.ToString
                ElseIf objUserAlert.ExchangeId = Constants.General.EX_NSE_VALUE Then
                    sbKey.Append(Constants.General.EX_ZALVITRO_VALUE)
                    sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                    sbKey.Append(objUserAlert.MarketId)
                    sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                    sbKey.Append(objUserAlert.ZALVITROToken)
                    strMBPMessage = sbKey.ToString
                End If
                ' When two arbitrage alerts produce the same key, only the first thread receives
                ' quotes through this table.
                If (Not mobjArbitrageCollection.Contains(strMBPMessage)) Then mobjArbitrageCollection.Add(strMBPMessage, objUserAlertThread)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raised from an alert thread when a condition is met; all values come in as strings and are
    ''' passed on unchanged into a UserAlertHitNotification, except the symbol.
    ''' </summary>
    Private Sub HandleAlertHit(ByVal pstrAlertId As String, ByVal pstrPriceType As String, ByVal pstrType As String, ByVal pstrValueType As String, ByVal pstrValue As String, _
                               ByVal pstrValueHit As String, ByVal pstrTotalCount As String, ByVal pstrNoOfTimesHit As String, _
                               ByVal pstrLastHitAs As String, ByVal pstrRemarks As String, ByVal pstrKey As String, ByVal pstrSymbol As String)
        ' Hits are dropped without notice while the global hit list is Nothing.
        If IsNothing(gobjUserAlertsHit) = False Then
            Try
                ' For the three index price types the key has the form index-message-value ^
                ' IndexID (see GetKey), so field 1 is the index id and the symbol is replaced with
                ' that index's label when the id is known.
                If pstrPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEX_VALUE OrElse pstrPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE OrElse pstrPriceType = Constants.UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE Then
                    Dim strKey() As String = pstrKey.Split(Constants.Delimiters.CARRET_SEPARATOR)
                    Dim objIndices As Indices = gobjUtilityScript.gobjIndicesById(strKey(1))
                    If Not objIndices Is Nothing Then
                        pstrSymbol = objIndices.Label
                    End If
                End If

                gobjUserAlertsHit.Add(New UserAlertHitNotification(pstrAlertId, pstrPriceType, pstrType, pstrValueType, pstrValue, pstrValueHit, pstrTotalCount, pstrNoOfTimesHit, pstrLastHitAs, pstrRemarks, pstrKey, pstrSymbol))

            Catch ex As Exception
                Logger.WriteLog("Error in HandleAlertHit " & ex.Message)
            End Try
        End If
    End Sub
#End Region

#Region "Message Pump For Message Arrived From Client Socket"

    Public Property StopBroadcastPump() As Boolean
        Get
            Return _StopBroadcastPump
        End Get
        Set(ByVal Value As Boolean)
            _StopBroadcastPump = Value
        End Set
    End Property

    ''' <summary>
    ''' Can be called from any thread; blank or whitespace messages are never queued.
    ''' </summary>
    Public Sub AddBroadcast(ByVal pstrMsg As String)
        Try
            If Not mobjBroadcastSyncQueue Is Nothing Then
                If (Not String.IsNullOrWhiteSpace(pstrMsg)) Then
                    mobjBroadcastSyncQueue.Enqueue(pstrMsg)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog("Exception In AddBroadcast " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Queue.Synchronized lets producers calling AddBroadcast and the single pump thread share the
    ''' queue without extra locking.
    ''' </summary>
    Private Sub StartAcceptingBroadCast()
        mobjBroadCastQueue = New Queue
        mobjBroadcastSyncQueue = Queue.Synchronized(mobjBroadCastQueue)
        mobjBroadcastWinProcThread = New Thread(AddressOf BroadCastPump)
        mobjBroadcastWinProcThread.Name = "Use Alert Broadcast Pump"
        mobjBroadcastWinProcThread.Start()
    End Sub

    ''' <summary>
    ''' Handles the queued messages one after another and rests 100 ms when none is waiting. Only
    ''' this thread dequeues, so Count &gt; 0 guarantees Dequeue finds an item.
    ''' </summary>
    Private Sub BroadCastPump()
        While True
            Try
                ' Checked once per loop, so after the flag is set the thread ends once the current
                ' message or the 100 ms sleep is done.
                If StopBroadcastPump Then
                    Exit While
                End If
                If mobjBroadcastSyncQueue.Count > 0 Then
                    mstrBroadcastStream = mobjBroadcastSyncQueue.Dequeue()
                    If (Not mstrBroadcastStream Is Nothing) AndAlso (mstrBroadcastStream.Trim().Length > 0) Then
                        BroadCastMsgArrived(mstrBroadcastStream)
                        mstrBroadcastStream = ""
                    End If
                Else
                    ' The pump waits only while the queue is empty, so messages are checked as fast as they come.
                    Thread.Sleep(100)
                End If
            Catch ex As Exception
                ' Errors are logged and the loop goes on, so one bad message does not stop the
                ' pump.
                Logger.WriteLog("Excelption In BroadCastPump " & ex.Message)
            End Try
        End While
    End Sub

    ''' <summary>
    ''' One message can reach two threads: the alert watching this instrument directly, and an
    ''' arbitrage alert watching it as its other exchange. A Hashtable lookup of a missing key gives
    ''' Nothing, so unknown instruments and unrecognised message types, whose key is empty, are
    ''' skipped.
    ''' </summary>
    Private Sub BroadCastMsgArrived(ByVal pstrMsg As String)
        Try
            Dim strKey As String = ""
            Dim objUserAlertThread As UserAlertThread
            Dim sbKey As New StringBuilder
            strKey = GetKey(pstrMsg)
            objUserAlertThread = mobjAlertThreads(strKey)
            If Not objUserAlertThread Is Nothing Then
                objUserAlertThread.CheckValues(strKey, pstrMsg)
            End If
            objUserAlertThread = mobjArbitrageCollection(strKey)
            If Not objUserAlertThread Is Nothing Then
                objUserAlertThread.CheckValues(strKey, pstrMsg)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error in BroadcastMsgArrived in UserAlertsController" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the lookup key from field values of record 0. A market-by-price message gives
    ''' MESSAGE_MARKET_BY_PRICE_DECIMAL ^ field 2 ^ field 3 ^ field 4. A concise index message gives
    ''' MESSAGE_Concise_Index_Value ^ field 1. Any other message gives an empty string. For
    ''' arbitrage lookups to match, fields 2 to 4 must follow the exchange, market, token order that
    ''' InitializeAlertsThreads appends.
    ''' </summary>
    Public Function GetKey(ByVal pstrMBPOrIndexMessage As String) As String
        Dim sbKey As New StringBuilder
        Dim objRecordHelper As RecordHelper
        Dim strKey As String = ""
        objRecordHelper = New RecordHelper(pstrMBPOrIndexMessage)
        If objRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_TEXT Then
            sbKey.Append(Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_DECIMAL)
            sbKey.Append("^")
            sbKey.Append(objRecordHelper.getField(0, 2))
            sbKey.Append("^")
            sbKey.Append(objRecordHelper.getField(0, 3))
            sbKey.Append("^")
            sbKey.Append(objRecordHelper.getField(0, 4))
            strKey = sbKey.ToString()
        ElseIf objRecordHelper.getField(0, 0) = Constants.MessageIdentifiers.MESSAGE_Concise_Index Then
            sbKey.Append(Constants.MessageIdentifiers.MESSAGE_Concise_Index_Value)
            sbKey.Append("^")
            sbKey.Append(objRecordHelper.getField(0, 1))   'IndexID
            strKey = sbKey.ToString()
        End If
        Return strKey
    End Function

    ''' <summary>
    ''' True when the message's key matches a cached alert or an arbitrage registration; mobjAlerts
    ''' is checked first and the arbitrage table only if that fails.
    ''' </summary>
    Public Function IS_AlertAddedForScrip(ByVal pstrMBPOrIndexMessage As String) As Boolean
        Dim strKey As String = ""
        IS_AlertAddedForScrip = False
        strKey = GetKey(pstrMBPOrIndexMessage)
        If mobjAlerts(strKey) IsNot Nothing Then
            IS_AlertAddedForScrip = True
        End If
        If IS_AlertAddedForScrip = False AndAlso mobjArbitrageCollection IsNot Nothing Then
            If mobjArbitrageCollection(strKey) IsNot Nothing Then
                IS_AlertAddedForScrip = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns -1 when no cached alert has this key.
    ''' </summary>
    Public Function GetAlertID_FromKey(ByVal pstrKey As String) As Integer
        GetAlertID_FromKey = -1
        Dim objUserAlert As UserAlert
        objUserAlert = mobjAlerts(pstrKey)
        If objUserAlert IsNot Nothing Then
            GetAlertID_FromKey = objUserAlert.AlertId
        End If
    End Function

    ''' <summary>
    ''' Moves the first caret field to the end and puts the market-by-price identifier in front:
    ''' "A^B^C" becomes MESSAGE_MARKET_BY_PRICE_DECIMAL^B^C^A. The input needs at least three
    ''' fields, or indexing arrkeyParts(2) throws.
    ''' </summary>
    Public Function ConvertMWKeyTo_AlertKey(ByVal pstrKey As String) As String
        Dim SB As New StringBuilder
        Dim arrkeyParts() As String = pstrKey.Split(Constants.Delimiters.CARRET_SEPARATOR)
        SB.Append(Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_DECIMAL)
        SB.Append(Constants.Delimiters.CARRET_SEPARATOR)
        SB.Append(arrkeyParts(1))
        SB.Append(Constants.Delimiters.CARRET_SEPARATOR)
        SB.Append(arrkeyParts(2))
        SB.Append(Constants.Delimiters.CARRET_SEPARATOR)
        SB.Append(arrkeyParts(0))
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Lists each non-index alert as Token^ExchangeId^MarketId; duplicates are not removed, and an
    ''' alert that throws is logged and left out.
    ''' </summary>
    Public Function TokenColl() As ArrayList
        Dim objToken As New ArrayList

        For Each strKey As String In mobjAlerts.Keys
            Try
                Dim objUserAlert As UserAlert = mobjAlerts(strKey)
                If Not objUserAlert.Is_IndexAlert Then
                    Dim SBToken As New StringBuilder
                    SBToken.Append(objUserAlert.Token)
                    SBToken.Append(Constants.Delimiters.CARRET_SEPARATOR)
                    SBToken.Append(objUserAlert.ExchangeId)
                    SBToken.Append(Constants.Delimiters.CARRET_SEPARATOR)
                    SBToken.Append(objUserAlert.MarketId)
                    objToken.Add(SBToken.ToString)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while generating the Token Collection in UserAlertController " & ex.Message)
            End Try
        Next
        Return objToken
    End Function

    ''' <summary>
    ''' Lists the Token of each index alert; duplicates are not removed.
    ''' </summary>
    Public Function IndicesColl() As ArrayList
        Dim objIndices As New ArrayList
        For Each strKey As String In mobjAlerts.Keys
            Try
                Dim objUserAlert As UserAlert = mobjAlerts(strKey)
                If objUserAlert.Is_IndexAlert Then
                    objIndices.Add(objUserAlert.Token)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while generating the Indices Collection in UserAlertController " & ex.Message)
            End Try
        Next
        Return objIndices
    End Function

    ''' <summary>
    ''' Gathers each alert's MBPMessageKey and, when present, its ArbitrageMBPKey, without
    ''' duplicates, using a linear Contains check on each add. Each key is comma-separated: a type
    ''' code compared with Security_Index, then an id.
    ''' </summary>
    Private Function TokenColl_ForMBPMessage() As ArrayList
        Dim objToken As New ArrayList
        For Each strKey As String In mobjAlerts.Keys
            Try
                Dim objUserAlert As UserAlert = mobjAlerts(strKey)
                If Not objToken.Contains(objUserAlert.MBPMessageKey) Then objToken.Add(objUserAlert.MBPMessageKey)
                If Not String.IsNullOrWhiteSpace(objUserAlert.ArbitrageMBPKey) Then
                    If Not objToken.Contains(objUserAlert.ArbitrageMBPKey) Then objToken.Add(objUserAlert.ArbitrageMBPKey)
                End If
            Catch ex As Exception
                Logger.WriteLog("Error while generating the Token Collection in UserAlertController " & ex.Message)
            End Try
        Next
        Return objToken
    End Function

    ''' <summary>
    ''' Fills parallel parameter-name and value lists with one open message per subscription key.
    ''' Names continue from the caller's pintCount: starting at 3 with two non-empty messages adds
    ''' MESSAGE3 and MESSAGE4 and leaves pintCount at 5. Empty messages are skipped and do not use a
    ''' number.
    ''' </summary>
    Public Sub GetAllMessageString(ByRef pobjParameters As ArrayList, ByRef pobjValues As ArrayList, ByRef pintCount As Integer)
        Dim objToken As ArrayList = TokenColl_ForMBPMessage()
        If Not objToken Is Nothing AndAlso objToken.Count > 0 Then
            For i As Integer = 0 To objToken.Count - 1
                Dim strMessage As String = ""
                Dim arrsplitbuffer() As String = Convert.ToString(objToken.Item(i)).Split(",")
                ' Any first field other than the Security code is treated as an index id.
                If arrsplitbuffer(0) = Security_Index.Security Then
                    strMessage = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, True, arrsplitbuffer(1))
                Else
                    ' pblnOpenAll is True here, so the index message is built even if one was
                    ' already sent for this index.
                    strMessage = GetIndexMessage(True, arrsplitbuffer(1), True)
                End If
                If Not String.IsNullOrWhiteSpace(strMessage) Then
                    pobjParameters.Add("MESSAGE" & pintCount)
                    pobjValues.Add(strMessage)
                    pintCount += 1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Codes found before the comma in subscription keys; only Security is tested, and any other
    ''' code leads to an index message.
    ''' </summary>
    Public Enum Security_Index
        Security = 60
        Index = 69
    End Enum


    ''' <summary>
    ''' Sends open-subscription messages either for every alert key or for the one key given; a
    ''' Nothing key with pblnOpenAll False sends nothing.
    ''' </summary>
    Public Sub SendOpenMBPMessage(ByVal pblnOpenAll As Boolean, Optional ByVal pstrMBPMessageKey As String = Nothing)
        Dim objToken As ArrayList
        If pblnOpenAll Then
            objToken = TokenColl_ForMBPMessage()
        Else
            If pstrMBPMessageKey Is Nothing Then Exit Sub
            objToken = New ArrayList
            objToken.Add(pstrMBPMessageKey)
        End If
        If Not objToken Is Nothing AndAlso objToken.Count > 0 Then
            For i As Integer = 0 To objToken.Count - 1
                Dim strMessage As String = ""
                Dim arrsplitbuffer() As String = Convert.ToString(objToken.Item(i)).Split(",")
                If arrsplitbuffer(0) = Security_Index.Security Then
                    strMessage = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, True, arrsplitbuffer(1))
                    SendMessagesOverSocket(strMessage)
                Else
                    ' Without the open-all flag, GetIndexMessage returns an empty string when
                    ' CheckifIndexMessageAlreadySent reports this index as already sent.
                    strMessage = GetIndexMessage(True, arrsplitbuffer(1))
                    SendMessagesOverSocket(strMessage)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SendOpenMBPMessage with close messages.
    ''' </summary>
    Private Sub SendCloseMBPMessage(ByVal pblnCloseAll As Boolean, Optional ByVal pstrMBPMessageKey As String = Nothing)
        Dim objToken As ArrayList
        If pblnCloseAll Then
            objToken = TokenColl_ForMBPMessage()
        Else
            If pstrMBPMessageKey Is Nothing Then Exit Sub
            objToken = New ArrayList
            objToken.Add(pstrMBPMessageKey)
        End If
        If Not objToken Is Nothing AndAlso objToken.Count > 0 Then
            For i As Integer = 0 To objToken.Count - 1
                Dim strMessage As String = ""
                Dim arrsplitbuffer() As String = Convert.ToString(objToken.Item(i)).Split(",")
                If arrsplitbuffer(0) = Security_Index.Security Then
                    strMessage = GetMBPMessageString(MBPMessageCalledFrom.UserAlert, False, arrsplitbuffer(1))
                    SendMessagesOverSocket(strMessage)
                Else
                    ' pblnCloseAll is passed as the force flag, so closing everything builds every
                    ' index message, while closing a single key skips indexes
                    ' CheckifIndexMessageAlreadySent reports.
                    strMessage = GetIndexMessage(False, arrsplitbuffer(1), pblnCloseAll)
                    SendMessagesOverSocket(strMessage)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds OPENCONCISEINDEX or CLOSECONCISEINDEX, then user id, login key and index id, joined
    ''' by the pipe delimiter, e.g. OPENCONCISEINDEX|user|key|index. Returns an empty string when
    ''' not forced and the index is reported as already sent.
    ''' </summary>
    Private Function GetIndexMessage(ByVal pblnOpen As Boolean, ByVal pstrIndexId As String, Optional ByVal pblnOpenAll As Boolean = False) As String
        Dim SB As New StringBuilder
        If pblnOpenAll OrElse CheckifIndexMessageAlreadySent(MBPMessageCalledFrom.UserAlert, pstrIndexId) = False Then
            If pblnOpen Then
                SB.Append("OPENCONCISEINDEX")
            Else
                SB.Append("CLOSECONCISEINDEX")
            End If
            SB.Append(Constants.Delimiters.PIPE_DELIMETER)
            SB.Append(gobjUtilityLoginDetails.UserId)
            SB.Append(Constants.Delimiters.PIPE_DELIMETER)
            SB.Append(gobjUtilityLoginDetails.LoginKeyValue)
            SB.Append(Constants.Delimiters.PIPE_DELIMETER)
            SB.Append(pstrIndexId)
        End If
        Return SB.ToString
    End Function

    ''' <summary>
    ''' Loads one alert by id and registers it as in CacheAlerts, replacing any cached alert, thread
    ''' or detail list with the same key. It then subscribes to the alert's instrument and, for a
    ''' newly registered arbitrage key, to the other exchange.
    ''' </summary>
    Public Sub AlertAdded(ByVal plngAlertId As Long)
        SyncLock gobjUserAlertConnection
            Dim objDataAdapter As SQLite.SQLiteDataAdapter = Nothing
            Dim objDataSet As New DataSet
            Dim objCmd As SQLite.SQLiteCommand = Nothing
            Dim dataRow As DataRow
            Dim intAlertId As Integer
            Dim objUserAlert As UserAlert = Nothing
            Dim objUADs As UserAlertDetails = Nothing

            Try
                objCmd = gobjUserAlertConnection.CreateCommand
                objCmd.CommandType = CommandType.Text
                objCmd.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UASYMBOL,UAToken,UANSEToken,UABSEToken,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS  " & _
                                     ",UADPriceType,UADType,UADValueType,UADValue ,UADCount  " & _
                                     "FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID  " & _
                                     "Where UAID = " & plngAlertId & " and  UAActive = 1 and UAValidUpto >= '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'  AND UAROWSTATE >0 AND UADROWSTATE > 0"
                objDataAdapter = New SQLite.SQLiteDataAdapter(objCmd)
                objDataAdapter.Fill(objDataSet)
                For intRecordsCount As Integer = 0 To objDataSet.Tables(0).Rows.Count - 1
                    dataRow = objDataSet.Tables(0).Rows(intRecordsCount)
                    If intAlertId <> dataRow("UAID") Then
                        objUserAlert = New UserAlert
                        intAlertId = dataRow("UAID")
                        objUserAlert.AlertId = intAlertId
                        objUserAlert.UserId = dataRow("UAUSID")
                        objUserAlert.ExchangeId = dataRow("UAEXID")
                        objUserAlert.MarketId = dataRow("UASegmentId")
                        objUserAlert.Symbol = LocalDbUtility.GetStringValue(dataRow("UASymbol"))
                        objUserAlert.Token = dataRow("UAToken")
                        objUserAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(dataRow("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER)
                        objUserAlert.NSEToken = LocalDbUtility.GetFormattedValue(dataRow("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER)
                        objUserAlert.IndexName = LocalDbUtility.GetStringValue(dataRow("UAIndexName"))
                        objUserAlert.Count = dataRow("UACount")
                        objUserAlert.Interval = dataRow("UAInterval")
                        objUserAlert.ValidUpTo = dataRow("UAValidUpto")
                        objUserAlert.Remarks = LocalDbUtility.GetStringValue(dataRow("UAREMARKS"))
                        ' An existing entry is replaced, so a re-added alert gets a fresh detail
                        ' list instead of appending to the old one.
                        If Not mobjAlerts.Contains(objUserAlert.ToString) Then
                            mobjAlerts.Add(objUserAlert.ToString(), objUserAlert)
                        Else
                            mobjAlerts.Item(objUserAlert.ToString()) = objUserAlert
                        End If
                    End If
                    objUADs = New UserAlertDetails
                    With objUADs
                        .AlertID = dataRow("UAID")
                        .PriceType = dataRow("UADPriceType")
                        .Type = dataRow("UADType")
                        .ValueType = dataRow("UADValueType")
                        .Value = dataRow("UADValue")
                        .NoOfTimesHit = dataRow("UADCount")
                    End With
                    objUserAlert.UserAlertDetails.Add(objUADs)
                Next
                ' objUADs stays Nothing when the query returns no rows (inactive, expired or
                ' unknown id), and then nothing is registered or sent.
                If Not objUADs Is Nothing Then
                    Dim strMBPMessageKey As String = ""
                    Dim objUserAlertThread As New UserAlertThread(objUserAlert)
                    AddHandler objUserAlertThread.AlertHit, AddressOf HandleAlertHit
                    If (Not mobjAlertThreads.Contains(objUserAlert.ToString)) Then
                        mobjAlertThreads.Add(objUserAlert.ToString(), objUserAlertThread)
                    Else
                        mobjAlertThreads.Item(objUserAlert.ToString) = objUserAlertThread
                    End If
                    If Not objUserAlertThread Is Nothing Then
                        If (objUserAlert.Is_Arbitrage AndAlso objUserAlert.MarketId = Constants.General.SELRANEX_EQUITY_VALUE) Then

                            Dim sbKey As New StringBuilder
                            sbKey.Append(Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_DECIMAL)
                            sbKey.Append("^")
                            If objUserAlert.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                                sbKey.Append(Constants.General.EX_NSE_VALUE)  ' other Exchange for Arbitrage
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.MarketId)
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.NSEToken)
                                strMBPMessageKey = sbKey.ToString

                            ElseIf objUserAlert.ExchangeId = Constants.General.EX_NSE_VALUE Then
                                sbKey.Append(Constants.General.EX_ZALVITRO_VALUE)
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.MarketId)
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.ZALVITROToken)
                                strMBPMessageKey = sbKey.ToString
                            End If
                            ' The arbitrage subscription is sent only when the key is new; an
                            ' existing key keeps its first thread and sends nothing.
                            If (Not mobjArbitrageCollection.Contains(strMBPMessageKey)) Then
                                mobjArbitrageCollection.Add(strMBPMessageKey, objUserAlertThread)
                                SendOpenMBPMessage(False, objUserAlert.ArbitrageMBPKey)
                            End If
                        End If
                        ' This runs for every alert that had rows, so the alert's own instrument
                        ' is always subscribed after an add.
                        SendOpenMBPMessage(False, objUserAlert.MBPMessageKey)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in Alert Added." & ex.Message)
            Finally
                If objDataAdapter IsNot Nothing Then objDataAdapter = Nothing
                If objDataSet IsNot Nothing Then objDataSet = Nothing
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reloads an edited alert, keeping only detail rows whose hit count is still below the alert's
    ''' count. Unlike AlertAdded, it updates only alerts already cached and sends no subscription
    ''' messages.
    ''' </summary>
    Public Sub AlertEdited(ByVal plngAlertId As Long)
        SyncLock gobjUserAlertConnection
            Dim objDataAdapter As SQLite.SQLiteDataAdapter = Nothing
            Dim objDataSet As New DataSet
            Dim objCmd As SQLite.SQLiteCommand = Nothing
            Dim dataRow As DataRow
            Dim intAlertId As Integer
            Dim objUserAlert As UserAlert = Nothing
            Dim objUADs As UserAlertDetails = Nothing

            Try
                objCmd = gobjUserAlertConnection.CreateCommand
                objCmd.CommandType = CommandType.Text
                objCmd.CommandText = " SELECT UAID,UAUSID,UAEXID,UASegmentId,UASYMBOL,UAToken,UANSEToken,UABSEToken,UAIndexName,UACount,UAValidUpto,UAInterval,UAREMARKS  " & _
                                     ",UADPriceType,UADType,UADValueType,UADValue,UADCount  " & _
                                     "FROM UserAlerts Join UserAlertDetail ON UAID = UADUAID  " & _
                                     "Where UAID = " & plngAlertId & " and  UAActive = 1 and UAValidUpto >= '" & System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & "' AND UADCOUNT < UACOUNT  AND UAROWSTATE >0 AND UADROWSTATE > 0"
                objDataAdapter = New SQLite.SQLiteDataAdapter(objCmd)
                objDataAdapter.Fill(objDataSet)
                For intRecordsCount As Integer = 0 To objDataSet.Tables(0).Rows.Count - 1
                    dataRow = objDataSet.Tables(0).Rows(intRecordsCount)
                    If intAlertId <> dataRow("UAID") Then
                        objUserAlert = New UserAlert
                        intAlertId = dataRow("UAID")
                        objUserAlert.AlertId = intAlertId
                        objUserAlert.UserId = dataRow("UAUSID")
                        objUserAlert.ExchangeId = dataRow("UAEXID")
                        objUserAlert.MarketId = dataRow("UASegmentId")
                        objUserAlert.Symbol = LocalDbUtility.GetStringValue(dataRow("UASymbol"))
                        objUserAlert.Token = dataRow("UAToken")
                        objUserAlert.ZALVITROToken = LocalDbUtility.GetFormattedValue(dataRow("UABSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER)
                        objUserAlert.NSEToken = LocalDbUtility.GetFormattedValue(dataRow("UANSEToken"), ScreensConstants.DataType.DATA_TYPE_INTEGER)
                        objUserAlert.IndexName = LocalDbUtility.GetStringValue(dataRow("UAIndexName"))
                        objUserAlert.Count = dataRow("UACount")
                        objUserAlert.Interval = dataRow("UAInterval")
                        objUserAlert.ValidUpTo = dataRow("UAValidUpto")
                        objUserAlert.Remarks = LocalDbUtility.GetStringValue(dataRow("UAREMARKS"))
                        ' An alert not yet cached ends the loop on its first row, before any
                        ' detail is built, so objUADs stays Nothing and nothing below runs.
                        If Not mobjAlerts.Contains(objUserAlert.ToString) Then
                            Exit For
                        Else
                            mobjAlerts.Item(objUserAlert.ToString()) = objUserAlert
                        End If
                    End If
                    objUADs = New UserAlertDetails
                    With objUADs
                        .AlertID = dataRow("UAID")
                        .PriceType = dataRow("UADPriceType")
                        .Type = dataRow("UADType")
                        .ValueType = dataRow("UADValueType")
                        .Value = dataRow("UADValue")
                        .NoOfTimesHit = dataRow("UADCount")
                    End With
                    objUserAlert.UserAlertDetails.Add(objUADs)
                Next
                If Not objUADs Is Nothing Then
                    Dim strMBPMessageKey As String = ""
                    Dim objUserAlertThread As New UserAlertThread(objUserAlert)
                    AddHandler objUserAlertThread.AlertHit, AddressOf HandleAlertHit
                    ' The new thread is stored only under a key that already exists.
                    If mobjAlertThreads.Contains(objUserAlert.ToString) Then
                        mobjAlertThreads.Item(objUserAlert.ToString) = objUserAlertThread
                    End If
                    If Not objUserAlertThread Is Nothing Then
                        If (objUserAlert.Is_Arbitrage AndAlso objUserAlert.MarketId = Constants.General.SELRANEX_EQUITY_VALUE) Then
                            Dim sbKey As New StringBuilder
                            sbKey.Append(Constants.MessageIdentifiers.MESSAGE_MARKET_BY_PRICE_DECIMAL)
                            sbKey.Append("^")
                            If objUserAlert.ExchangeId = Constants.General.EX_ZALVITRO_VALUE Then
                                sbKey.Append(Constants.General.EX_NSE_VALUE)  ' other Exchange for Arbitrage
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.MarketId)
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.NSEToken)
                                strMBPMessageKey = sbKey.ToString

                            ElseIf objUserAlert.ExchangeId = Constants.General.EX_NSE_VALUE Then
                                sbKey.Append(Constants.General.EX_ZALVITRO_VALUE)
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.MarketId)
                                sbKey.Append(Constants.Delimiters.CARRET_SEPARATOR)
                                sbKey.Append(objUserAlert.ZALVITROToken)
                                strMBPMessageKey = sbKey.ToString
                            End If
                            ' Unlike AlertAdded, an existing arbitrage entry is replaced, so
                            ' quotes from the other exchange go to the rebuilt thread.
                            If (Not mobjArbitrageCollection.Contains(strMBPMessageKey)) Then
                                mobjArbitrageCollection.Add(strMBPMessageKey, objUserAlertThread)
                            Else
                                mobjArbitrageCollection.Item(strMBPMessageKey) = objUserAlertThread
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog("Error in Alert Added." & ex.Message)
            Finally
                If objDataAdapter IsNot Nothing Then objDataAdapter = Nothing
                If objDataSet IsNot Nothing Then objDataSet = Nothing
            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' Finds the first cached alert with this id, closes its subscriptions, and removes it from the
    ''' alert and thread tables.
    ''' </summary>
    Public Sub AlertDeleted(ByVal plngAlertId As Long)
        Dim strMBPMessageKey As String = ""
        Dim objUserAlert As UserAlert
        If Not mobjAlerts Is Nothing Then
            For Each objUserAlert In mobjAlerts.Values
                If Not objUserAlert Is Nothing AndAlso objUserAlert.AlertId = plngAlertId Then
                    SendCloseMBPMessage(False, objUserAlert.MBPMessageKey)
                    'Remove arbitrage subscription
                    If objUserAlert.Is_Arbitrage AndAlso Not objUserAlert.Is_IndexAlert Then
                        SendCloseMBPMessage(False, objUserAlert.ArbitrageMBPKey)
                    End If
                    mobjAlertThreads.Remove(objUserAlert.ToString())
                    mobjAlerts.Remove(objUserAlert.ToString())
                    ' Leaving the loop right after removing is required: changing a Hashtable
                    ' while a For Each runs over its values would make the next step of the
                    ' enumerator throw.
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps the text before the first space and adds " 23:30:00'", so any time part is replaced
    ''' with 23:30:00. The result ends with a single quote character.
    ''' </summary>
    Public Function ConvertDateTime(ByVal pstrDateString As String) As String
        Dim objString As String() = pstrDateString.Trim.Split(Constants.Delimiters.SPACE_SEPARATOR)
        pstrDateString = objString(0) & " " & "23:30:00'"
        Return pstrDateString
    End Function

#End Region


End Class

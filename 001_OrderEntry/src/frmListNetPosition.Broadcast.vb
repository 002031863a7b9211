' Filters net-position records against the form's filter values, manages market-data
' subscriptions, and feeds the latest data for each scrip to RefreshMTM on a background thread.
' Subscriptions are tracked as "series^exchangeId^market" tokens in two lists: mobjTotalTokenColl
' holds every token the form asked for, and mobjTokenColl_For_OPENMBP holds those that passed the
' GetMBPMessageString gate. SendCloseMessage sends CloseMBP for these tokens and then sets both
' lists to Nothing. InitializeCMP_AsynchOperation must run before UpdateMTM or UpdateUnique_MTM,
' because it creates the synchronized tables they write to. The updater thread runs until
' IsStopAutoupdateThread becomes True.
#Region "Imports"
Imports Infrastructure
Imports Infrastructure.Interface
Imports Connectivity
Imports SearchControl
Imports Utilities.Delegates
Imports Constants
Imports System.Text
Imports System.Threading
Imports BOLT.DBOperations.mdlDBCreation
Imports System.Reflection
Imports System.Collections.Generic
Imports Utilities
Imports RecordSplitter

Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Web.HttpUtility
Imports System.Collections.Concurrent

#End Region

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Events declared for connector"

    ''' <summary>
    ''' Starts as True, so no updater thread counts as running until InitializeCMP_AsynchOperation
    ''' sets it to False. Setting it back to True makes the thread clear both tables and exit on its
    ''' next pass.
    ''' </summary>
    Private _IsStopAutoupdateThread As Boolean = True

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Returns True when the record passes every non-empty filter in mstrFilterParam(0) to (6) and
    ''' the day selection. Each failing filter sets Condition to False, but a rejected record can
    ''' still be accepted by the CheckIfScripPresentInMBP fallback. Any exception returns the value
    ''' reached so far.
    ''' </summary>
    Private Function checkForFilter(ByRef pobjRecordHelper As RecordHelper) As Boolean
        Dim Condition As Boolean = True
        Dim lstrInstType As String = ""
        Dim lstrSeries As String = ""
        Try

            Dim lstrExchangeId As String = pobjRecordHelper.getField(0, 3).Trim

            lstrInstType = pobjRecordHelper.getField(0, 6).Trim ' InstrumentString

            lstrSeries = pobjRecordHelper.getField(0, 7).Trim  ' SeriesString

            ' Filter 0 is skipped when it is empty or "ALL". Otherwise the numeric exchange id in
            ' field 3 is turned into its exchange string and compared without regard to case.
            If mstrFilterParam(0) IsNot Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" AndAlso gobjUtilityEMS.GetExchangeString(lstrExchangeId).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                Condition = False
            End If
            ' Field 5 must equal filter 1, except that a record whose field 5 is "OWN" passes
            ' whatever filter 1 holds.
            If mstrFilterParam(1) IsNot Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 5).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper AndAlso pobjRecordHelper.getField(0, 5).Trim.ToUpper <> "OWN" Then
                Condition = False
            End If
            If mstrFilterParam(2) IsNot Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then

                ' For the commodities instrument value, field 56 must match filter 2 exactly. For
                ' any other instrument, filter 2 only has to occur inside field 49, so the filter
                ' "ABC" accepts "XABCY".
                If lstrInstType = Constants.General.SELRANEX_COMMODITIES_VALUE Then ''for displaying records in case of Contract Search of MCX-SE
                    If pobjRecordHelper.getField(0, 56).Trim.ToUpper <> mstrFilterParam(2).Trim.ToUpper Then
                        Condition = False
                    End If
                Else
                    If pobjRecordHelper.getField(0, 49).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                        Condition = False
                    End If
                End If

            End If
            ' Filter 3 is an exact, case-insensitive match on field 51.
            If mstrFilterParam(3) IsNot Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 51).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                Condition = False
            End If
            ' Compares as decimals, so filter "100" matches field "100.00". The check applies only
            ' when both values are numeric and field 52 is above zero, so a blank or zero field 52
            ' always passes filter 4.
            If mstrFilterParam(4) IsNot Nothing AndAlso mstrFilterParam(4).Trim.Length > 0 AndAlso IsNumeric(mstrFilterParam(4)) AndAlso pobjRecordHelper.getField(0, 52).Trim.Length > 0 AndAlso IsNumeric(pobjRecordHelper.getField(0, 52)) AndAlso pobjRecordHelper.getField(0, 52) > 0 AndAlso CDec(pobjRecordHelper.getField(0, 52).Trim.ToUpper) <> CDec(mstrFilterParam(4).Trim.ToUpper) Then
                Condition = False
            End If
            ' Prefix match: the segment string from field 8 must start with filter 5, unless that
            ' filter is empty or "ALL".
            If mstrFilterParam(5) IsNot Nothing AndAlso mstrFilterParam(5).Trim.Length > 0 AndAlso UCase(mstrFilterParam(5)) <> "ALL" Then
                If gobjUtilityEMS.GetSegmentString(pobjRecordHelper.getField(0, 8).Trim).ToUpper.StartsWith(mstrFilterParam(5).Trim.ToUpper) = False Then
                    Condition = False
                End If
            End If

            ' Filter 6 is compared against the market string derived from the instrument type in
            ' field 6.
            If mstrFilterParam(6) IsNot Nothing AndAlso mstrFilterParam(6).Trim.Length > 0 AndAlso UCase(mstrFilterParam(6)) <> "ALL" AndAlso gobjUtilityEMS.GetMarketString(lstrInstType).ToUpper <> mstrFilterParam(6).Trim.ToUpper Then
                Condition = False
            End If
            ' Fields 17 and 19 are parsed into the form-level mlngBuyQty and mlngSellQty, which
            ' each call overwrites. A record with either quantity above zero counts as day "N". A
            ' non-empty SelectDay other than "N" then rejects it. Records where both quantities
            ' are zero are never rejected here, and a parse failure leaves Condition unchanged.
            Try
                mlngBuyQty = CLng(pobjRecordHelper.getField(0, 17))
                mlngSellQty = CLng(pobjRecordHelper.getField(0, 19))
                Dim lstrLocalDay As String = ""
                If mlngBuyQty > 0 OrElse mlngSellQty > 0 Then
                    lstrLocalDay = "N"
                End If
                If UCase(scNetPosition.SelectDay) <> "" Then
                    If lstrLocalDay <> "" AndAlso UCase(scNetPosition.SelectDay) <> lstrLocalDay Then
                        Condition = False
                    End If
                End If
            Catch ex As Exception
            End Try
            ' Fallback: a record rejected by the filters is still shown when
            ' CheckIfScripPresentInMBP accepts its exchange, instrument and series. If any of
            ' those fields is not an integer, CInt throws and the outer Catch returns False.
            If Condition = False Then
                Condition = CheckIfScripPresentInMBP(CInt(lstrExchangeId), CInt(lstrInstType), CInt(lstrSeries))
            End If
            Return Condition
        Catch ex As Exception
        End Try

        Return Condition
    End Function
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Rebuilds the shared map from column caption to record field index on every call. -1 and -99
    ''' are kept as sentinel values. Values may repeat ("SEGMENT" and "CONTRACT NAME" both give 47),
    ''' but keys must not: a duplicate key throws inside Add, the exception is swallowed, and every
    ''' later entry is left out.
    ''' </summary>
    Public Shared Sub PopulateNetPosColMap()
        Try
            mobjNetPosLocationMap = New Hashtable

            mobjNetPosLocationMap.Add("CLIENT", 5)      ' 1
            mobjNetPosLocationMap.Add("EXCHANGE", 9)   ' 2
            mobjNetPosLocationMap.Add("SEGMENT", 47)     ' 3
            mobjNetPosLocationMap.Add("INST NAME", 48)              ' 4
            mobjNetPosLocationMap.Add("SYMBOL", 49)              ' 5
            mobjNetPosLocationMap.Add("SER", 50)              ' 6
            mobjNetPosLocationMap.Add("EXPIRY DATE", 51)              ' 7
            mobjNetPosLocationMap.Add("STRIKE PRICE", 52)               ' 8
            mobjNetPosLocationMap.Add("OPT.TYPE", 53)               ' 9
            mobjNetPosLocationMap.Add("B. QTY", 21)
            mobjNetPosLocationMap.Add("BUY VALUE", 42)
            mobjNetPosLocationMap.Add("S. QTY.", 23)
            mobjNetPosLocationMap.Add("S. VAL", 24)
            mobjNetPosLocationMap.Add("AV B. PR", 10)               '11
            mobjNetPosLocationMap.Add("AV S. PR", 11)              '12
            mobjNetPosLocationMap.Add("SELECT", 7)
            mobjNetPosLocationMap.Add("EXCH", 3)
            mobjNetPosLocationMap.Add("USERID", 4)
            mobjNetPosLocationMap.Add("SEG", 8)
            mobjNetPosLocationMap.Add("B/F VAL", -1)
            mobjNetPosLocationMap.Add("INTRA/CNC FLAG", 25)
            mobjNetPosLocationMap.Add("C/F QTY", 29)
            mobjNetPosLocationMap.Add("C/F AV PR", 30)
            mobjNetPosLocationMap.Add("C/F VAL", 31)
            mobjNetPosLocationMap.Add("CMP", -1)
            mobjNetPosLocationMap.Add("M2M", -1)
            mobjNetPosLocationMap.Add("M2M+PL", -1)
            mobjNetPosLocationMap.Add("B. VAL", 22)
            mobjNetPosLocationMap.Add("SELL VALUE", 43)
            mobjNetPosLocationMap.Add("B/F QTY", -1)
            mobjNetPosLocationMap.Add("B/F AV PR", -1)
            mobjNetPosLocationMap.Add("P/L", 33)
            mobjNetPosLocationMap.Add("INTRA/CNC", 20)
            mobjNetPosLocationMap.Add("SELRANEX", 6)
            mobjNetPosLocationMap.Add("CONTRACT NAME", 47)
            mobjNetPosLocationMap.Add("CLIENT OWNER", 57)
            mobjNetPosLocationMap.Add("DEALER", 59)
            mobjNetPosLocationMap.Add("DEALER ID", -99) 'for sending Select in case of Cust filter
            mobjNetPosLocationMap.Add("CMP IDENTIFIER", -99) 'for sending Select in case of Cust filter
            mobjNetPosLocationMap.Add("UNIQUE IDENTIFIER", -99) 'for sending Select in case of Cust filter
            mobjNetPosLocationMap.Add("MARKETLOT", 54)
            mobjNetPosLocationMap.Add("SETTLEMENTTYPE", 60)
            mobjNetPosLocationMap.Add("REPOTENOR", 61)
            mobjNetPosLocationMap.Add("SECURITYTYPE", 62)
            mobjNetPosLocationMap.Add("REPOTYPE", 63)
            mobjNetPosLocationMap.Add("BORROW AMT(IN LACS)", 64)
            mobjNetPosLocationMap.Add("LEND AMT(IN LACS)", 65)
            'In the Custom Filter the LTP column is not getting disappear while the column has been hide by the user, in the List Net Position.
            mobjNetPosLocationMap.Add("LT REPO RATE", -99)
            ' column added for DMA order placement column addition.
            mobjNetPosLocationMap.Add("CLIENT NAME", 66)
        Catch ex As Exception

        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Returns the live list itself, not a copy, and it is Nothing after SendCloseMessage until a
    ''' new subscription is made.
    ''' </summary>
    Public ReadOnly Property TokenColl() As ArrayList
        Get
            Return mobjTotalTokenColl
        End Get
    End Property

    ''' <summary>
    ''' Reads the Exchange, Selranex and Select lists in parallel by index, so they are expected to
    ''' be the same length, and each index describes one scrip. Both token lists are replaced, so
    ''' tokens added earlier by SendOpenMsgForNewRecord are dropped. All new tokens go out in one
    ''' batch: "OpenMBP|user|loginKey|tok1~tok2~".
    ''' </summary>
    Private Sub SendOpenMessage()

        Try

            Dim lintExchangeValue, lintMarketValue As Integer

            Dim lstrExchangeValue, lstrSelection, lstrMarketValue As String()

            lstrExchangeValue = ctlInheritedList.GetAllTheSelectedValues("Exchange")
            lstrMarketValue = ctlInheritedList.GetAllTheSelectedValues("Selranex")
            lstrSelection = ctlInheritedList.GetAllTheSelectedValues("Select")

            ' If any of the three lists is empty, the method returns without touching either token
            ' list.
            If lstrExchangeValue Is Nothing OrElse lstrExchangeValue.Length = 0 OrElse lstrMarketValue Is Nothing OrElse lstrMarketValue.Length = 0 OrElse lstrSelection Is Nothing OrElse lstrSelection.Length = 0 Then
                Exit Sub
            End If


            mobjTokenColl_For_OPENMBP = New ArrayList
            mobjTotalTokenColl = New ArrayList

            Dim lstrTokenColl As String
            Dim lstrSendToMBP As String
            Dim lstrActualRecord As String
            Dim lstrmessagestring As StringBuilder = New StringBuilder
            For intCount As Integer = 0 To lstrExchangeValue.Length - 1
                If String.IsNullOrWhiteSpace(lstrExchangeValue(intCount)) = False AndAlso String.IsNullOrWhiteSpace(lstrMarketValue(intCount)) = False AndAlso String.IsNullOrWhiteSpace(lstrSelection(intCount)) = False Then
                    lintExchangeValue = gobjUtilityEMS.GetExchangeId(lstrExchangeValue(intCount))
                    ' The market value is converted implicitly to Integer, so a non-numeric entry
                    ' throws and nothing is sent for the whole batch. Example: Select "ABC", an
                    ' exchange string that maps to id 1 and market "2" give the token "ABC^1^2".
                    lintMarketValue = lstrMarketValue(intCount)
                    lstrTokenColl = lstrSelection(intCount) & "^" & lintExchangeValue & "^" & lintMarketValue
                    lstrActualRecord = lstrMarketValue(intCount) & "||" & lstrSelection(intCount) & "||" & lstrExchangeValue(intCount)
                    ' Every token goes into the total list, even when the gate below rejects it.
                    ' That way GetMessageString and SendCloseMessage still see it.
                    If mobjTotalTokenColl.Contains(lstrTokenColl.Trim) = False Then
                        mobjTotalTokenColl.Add(lstrTokenColl.Trim)
                    End If
                    If (mobjTokenColl_For_OPENMBP.Contains(lstrTokenColl) = False) Then
                        ' Here the text returned by GetMBPMessageString only decides whether the
                        ' token is included; it is not sent. The batch built from the tokens is
                        ' what goes out.
                        lstrSendToMBP = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, True, lstrActualRecord)
                        If String.IsNullOrWhiteSpace(lstrSendToMBP) = False Then
                            mobjTokenColl_For_OPENMBP.Add(lstrTokenColl)
                            lstrmessagestring.Append(lstrTokenColl)
                            lstrmessagestring.Append("~")
                        End If
                    End If
                End If
            Next
            If String.IsNullOrWhiteSpace(lstrmessagestring.ToString) = False Then
                Dim lstrSendFinal As String
                lstrSendFinal = "OpenMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrmessagestring.ToString
                SendMessagesOverSocket(lstrSendFinal)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while sending OpenMBP message from Netposition " & ex.Message.ToString)
            Logger.WriteLog("Error while sending OpenMBP message from Netposition " & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Handles one record that arrives later. The key must be in the "series^exchangeId^market"
    ''' form, and a key with fewer than three parts throws and is logged. It is turned back into
    ''' "market||series||exchangeString", and the text that GetMBPMessageString returns is sent as a
    ''' single message instead of a batch.
    ''' </summary>
    Private Sub SendOpenMsgForNewRecord(ByVal pstrKey As String)
        Try
            Dim arrSplit() As String = pstrKey.Split("^")
            Dim lstrSeries As String = arrSplit(0)
            Dim lstrExchange As String = arrSplit(1)
            Dim lstrMarket As String = arrSplit(2)

            Dim lstrSelection As String = lstrMarket & "||" & lstrSeries & "||" & gobjUtilityEMS.GetExchangeString(lstrExchange)
            Dim lstrToBeSend As String


            ' Creates the lists on demand, because SendCloseMessage or an early exit in
            ' SendOpenMessage can leave them as Nothing.
            If (mobjTokenColl_For_OPENMBP Is Nothing) Then
                mobjTokenColl_For_OPENMBP = New ArrayList
            End If


            If mobjTotalTokenColl Is Nothing Then
                mobjTotalTokenColl = New ArrayList
            End If


            If mobjTotalTokenColl.Contains(pstrKey.Trim) = False Then
                mobjTotalTokenColl.Add(pstrKey.Trim)
            End If


            ' Trimmed keys are checked against the sent list, so a scrip already subscribed is not
            ' subscribed again. The key is recorded only after the send is made.
            If (mobjTokenColl_For_OPENMBP.Contains(pstrKey.Trim) = False) Then
                lstrToBeSend = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, True, lstrSelection)
                If String.IsNullOrWhiteSpace(lstrToBeSend) = False Then
                    SendMessagesOverSocket(lstrToBeSend)
                    mobjTokenColl_For_OPENMBP.Add(pstrKey.Trim)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord. Key --> " & pstrKey)
            Logger.WriteLog(" Error in SendOpenMsgForNewRecord " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds, but does not send, an OPENMBP message covering every token in the total list,
    ''' whether or not its open was sent. Tokens "A^1^2" and "B^1^3" give
    ''' "OPENMBP|user|key|A^1^2~B^1^3~". An empty list, Nothing or an error gives "".
    ''' </summary>
    Public Function GetMessageString() As String
        Try
            If Not mobjTotalTokenColl Is Nothing AndAlso mobjTotalTokenColl.Count > 0 Then
                Dim lstrmessagestring As StringBuilder = New StringBuilder
                Dim lstrSendFinal As String = ""
                For intCount As Integer = 0 To mobjTotalTokenColl.Count - 1
                    lstrmessagestring.Append(mobjTotalTokenColl(intCount) & "~")
                Next
                If String.IsNullOrWhiteSpace(lstrmessagestring.ToString) = False Then
                    lstrSendFinal = "OPENMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrmessagestring.ToString
                End If
                Return lstrSendFinal
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the selection text of each token and sends every token the close gate accepts in
    ''' one CloseMBP batch. Afterwards both lists are set to Nothing, so the next open starts empty.
    ''' An exception before that point leaves both lists as they were.
    ''' </summary>
    Public Sub SendCloseMessage()
        Try
            If Not mobjTotalTokenColl Is Nothing AndAlso mobjTotalTokenColl.Count > 0 Then
                Dim lstrmessagestring As StringBuilder = New StringBuilder
                Dim lstrRecords As String
                Dim lstrActualRecords() As String
                Dim lstrSendToMBP As String
                Dim lstrExchange, lstrSeries, lstrMarket, lstrActualRecord As String
                For intCount As Integer = 0 To mobjTotalTokenColl.Count - 1
                    lstrRecords = mobjTotalTokenColl(intCount)
                    If String.IsNullOrWhiteSpace(lstrRecords) = False Then
                        lstrActualRecords = lstrRecords.Split("^")
                        lstrSeries = lstrActualRecords(0)
                        lstrExchange = lstrActualRecords(1)
                        lstrMarket = lstrActualRecords(2)
                        lstrActualRecord = lstrMarket & "||" & lstrSeries & "||" & gobjUtilityEMS.GetExchangeString(lstrExchange)
                        lstrSendToMBP = GetMBPMessageString(MBPMessageCalledFrom.NetPosition, False, lstrActualRecord)
                        If String.IsNullOrWhiteSpace(lstrSendToMBP) = False Then
                            lstrmessagestring.Append(lstrRecords)
                            lstrmessagestring.Append("~")
                        End If
                    End If
                Next
                If String.IsNullOrWhiteSpace(lstrmessagestring.ToString) = False Then
                    Dim lstrSendFinal As String
                    lstrSendFinal = "CloseMBP|" & gobjUtilityLoginDetails.UserId & "|" & gobjUtilityConnParameters.LoginKeyValue & "|" & lstrmessagestring.ToString
                    SendMessagesOverSocket(lstrSendFinal)
                End If
            End If
            mobjTokenColl_For_OPENMBP = Nothing
            mobjTotalTokenColl = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while sending CloseMBP message from NetPosition " & ex.Message.ToString)
        End Try
    End Sub
#Region " Threading : Asynch Opeartions"

    ''' <summary>
    ''' Thread Function to control the IsStopAutoUpdateThread property
    ''' As user open multiple filter window, to control all ThreadStopFlag is required
    ''' Thread Name : LastTradeUpdaterThread
    ''' </summary>
    Public Property IsStopAutoupdateThread() As Boolean
        Get
            Return _IsStopAutoupdateThread
        End Get
        Set(ByVal value As Boolean)
            _IsStopAutoupdateThread = value
        End Set
    End Property

    ''' <summary>
    ''' The stop flag is cleared before Start, because a thread that saw True would clear the tables
    ''' and exit at once. Both shared tables are wrapped as synchronized here, so this must run
    ''' before any UpdateUnique_MTM call.
    ''' </summary>
    Private Sub InitializeCMP_AsynchOperation()

        IsStopAutoupdateThread = False
        mobjUniqueCMP_MTM = Hashtable.Synchronized(mobjWrapperUniqueCMP_MTM)
        ' In the Custom Filter the LTP column is not getting disappear while the column has been hide by the user, in the List Net Position.
        mobjUniqueLTP_PerScrip = Hashtable.Synchronized(mobjWrapperUniqueLTP_PerScrip)
        mobjCMPThread = New Thread(AddressOf UpdateUniqueCMP_MTM)
        mobjCMPThread.Name = "MTM_CMP_Thread"
        mobjCMPThread.IsBackground = True
        mobjCMPThread.Start()
    End Sub

#Region "Public Methods"

    ''' <summary>
    ''' 2 Unique message are - CMP, MTM and Default string
    ''' CMP & MTM  changes with every msg 
    ''' All the values for "Unique Do Not Change Flag" = Unique message for MTM
    ''' update Form MTM based on Unique string
    ''' </summary>
    ''' <param name="pstrBroadCastMsg"></param>
    Public Sub UpdateMTM(ByVal pstrBroadCastMsg As String)
        ' Parse and update errors are swallowed, so a bad broadcast string is silently ignored.
        Try
            Dim lobjRecordHelper As New RecordHelper(pstrBroadCastMsg)

            Call UpdateUnique_MTM(lobjRecordHelper)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keys the pending table by "field4^field2^field3" and stores the latest raw message for that
    ''' key. When the per-scrip LTP table already holds this key with a value equal to the trimmed
    ''' field 14, the message is dropped as unchanged. For example, a stored "101.5" and an incoming
    ''' " 101.5 " skip the update. This method has no Try, so its exceptions reach the caller.
    ''' </summary>
    Public Sub UpdateUnique_MTM(ByVal pobjRecordHelper As RecordHelper)
        Dim lobjstrDefaultKey As StringBuilder = New StringBuilder
        lobjstrDefaultKey.Append(pobjRecordHelper.getField(0, 4))
        lobjstrDefaultKey.Append("^")
        lobjstrDefaultKey.Append(pobjRecordHelper.getField(0, 2))
        lobjstrDefaultKey.Append("^")
        lobjstrDefaultKey.Append(pobjRecordHelper.getField(0, 3))

        ''"LT REPO RATE"
        Dim lastltRate As String = pobjRecordHelper.getField(0, 14)


        If mobjUniqueLTP_PerScrip.Contains(lobjstrDefaultKey.ToString()) Then '' Add it LTP also
            ''added ltp
            If mobjUniqueLTP_PerScrip(lobjstrDefaultKey.ToString()) <> lastltRate.Trim Then
                AddDataToHashTable(lobjstrDefaultKey.ToString(), pobjRecordHelper.GetActualData())
            End If
        Else
            AddDataToHashTable(lobjstrDefaultKey.ToString(), pobjRecordHelper.GetActualData())
        End If

    End Sub

    ''' <summary>
    ''' The last message wins: the entry for a key holds only the newest data. The lock is on the
    ''' same object the updater thread locks, so this check-and-write cannot run between that
    ''' thread's snapshot and its conditional Remove.
    ''' </summary>
    Private Sub AddDataToHashTable(ByVal pstrKey As String, ByVal pstrActualData As String)

        SyncLock (mobjUniqueCMP_MTM)
            If mobjUniqueCMP_MTM.Contains(pstrKey) = False Then
                mobjUniqueCMP_MTM.Add(pstrKey, pstrActualData)
            Else
                mobjUniqueCMP_MTM.Item(pstrKey) = pstrActualData
            End If
        End SyncLock

    End Sub
#End Region

#Region "Thread Fucntions MTM & CMP"

    ''' <summary>
    '''  Fucntion to pick message from Hashtable in Last in First out - LIFO sequence & update CMPObject
    ''' </summary>
    Private Sub UpdateUniqueCMP_MTM()

        ' Each pass copies the keys, refreshes each pending entry through RefreshMTM, and then
        ' sleeps. Keys are handled in the hashtable's enumeration order. Errors within a pass are
        ' swallowed, so the loop keeps running.
        Try
            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
            Dim lstrUniqueKeys() As String
            While True
                ' The stop request is only seen between passes, so a pass that has started
                ' completes before the tables are cleared.
                If IsStopAutoupdateThread Then
                    mobjUniqueCMP_MTM.Clear()
                    ' In the Custom Filter the LTP column is not getting disappear while the column has been hide by the user, in the List Net Position.
                    mobjUniqueLTP_PerScrip.Clear()
                    Exit Sub
                Else
                    Try
                        If Not mobjUniqueCMP_MTM Is Nothing AndAlso mobjUniqueCMP_MTM.Count > 0 Then

                            'Read from Hash table and pass it to UpdateControl()
                            SyncLock mobjUniqueCMP_MTM
                                ' ReDim with Count gives Count+1 slots, so with 3 keys the array
                                ' has 4 and index 3 stays Nothing. The IsNullOrEmpty check below
                                ' skips that slot.
                                ReDim lstrUniqueKeys(mobjUniqueCMP_MTM.Keys.Count)
                                mobjUniqueCMP_MTM.Keys.CopyTo(lstrUniqueKeys, 0)
                            End SyncLock

                            For lintIndex As Integer = 0 To lstrUniqueKeys.Length - 1
                                If Not String.IsNullOrEmpty(lstrUniqueKeys(lintIndex)) Then
                                    Dim lobjData As Object = mobjUniqueCMP_MTM(lstrUniqueKeys(lintIndex))
                                    RefreshMTM(lobjData)
                                    SyncLock mobjUniqueCMP_MTM
                                        ' The entry is removed only if it still holds the data
                                        ' just refreshed. A newer message that arrived during
                                        ' RefreshMTM stays for the next pass, while an identical
                                        ' string compares equal and is removed.
                                        If Object.Equals(mobjUniqueCMP_MTM(lstrUniqueKeys(lintIndex)), lobjData) Then
                                            mobjUniqueCMP_MTM.Remove(lstrUniqueKeys(lintIndex))
                                        End If
                                    End SyncLock
                                End If
                            Next

                        End If

                    Catch ex As Exception
                    End Try

                    ' The 5 ms pause bounds how often the loop polls the table, including when it
                    ' is empty.
                    Thread.Sleep(5)
                End If
            End While
        Catch ex As Exception
        End Try
    End Sub
#End Region
#End Region

End Class

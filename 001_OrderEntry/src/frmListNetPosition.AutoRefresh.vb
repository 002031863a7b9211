' Applies incoming net-position updates to the form's list. AutoRefreshNetBook is the entry point:
' once loading has finished, it locks the form and sends each update either to a local-database
' path or to a server path, depending on two global flags. Both paths drop updates that fail
' checkForFilter and log the five filter parameters instead. When the list holds at most one item,
' the whole row set is reloaded and the method returns early. Otherwise values are recalculated
' from the update and written into the list, with a second pass when the recalculation count comes
' back as 2.
Imports GUI
Imports CommonFunctions
Imports SocketConnect
Imports Infrastructure
Imports RecordSplitter


Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm


    'Globals

    Public Sub AutoRefreshNetBook(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        ' Updates that arrive before loading completes are dropped, not queued.
        If mblnLoadCompleted Then
            ' Locking on the form serializes concurrent updates, so the shared screen object, list
            ' and filter parameters are not used by two refreshes at once.
            SyncLock Me

                Try
                    ' Either local-database flag selects the local path; the server path runs only
                    ' when both flags are false.
                    If gblnLDBSelf OrElse gblnLDBAll Then
                        AutoRefreshForLDB(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                    Else
                        AutoRefreshForServer(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                    End If

                Catch ex As Exception
                    ' Exceptions are logged and swallowed, so a failing update never reaches the
                    ' caller.
                    Logger.WriteLog("Error in AutoRefreshNetBook " & ex.Message)
                End Try

            End SyncLock
        End If

    End Sub

    ''' <summary>
    ''' Builds the screen query on the first call, then regenerates the data for this update's
    ''' where-clause and pushes it into the list.
    ''' </summary>
    Private Sub AutoRefreshForLDB(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        ' Setup runs only once; later calls reuse the same screen object, so its handlers are
        ' never attached twice.
        If mobjNetPositionScreen Is Nothing Then
            mobjNetPositionScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(GetRecordTypeFilter()), gobjSQLScreensConn, gobjUserScreenFieldsConn)
            AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection

            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf Me.onColoPositonsChanged

            ' The column map must be filled before it is handed to NameLocationMap on the next
            ' line.
            PopulateNetPosColMap()
            mobjNetPositionScreen.NameLocationMap = mobjNetPosLocationMap
            LDB.NetPositions.mstrAppPath = Application.StartupPath
            LDB.NetPositions.CheckViews(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, CInt(GetRecordTypeFilter()), False)

        End If
        ' Called with empty keys here, whereas the server path passes the update's user, exchange
        ' and token.
        SetValueParametersFromControl("", "", "")
        Dim strWhereClause As String = GetWhereClause(pstrUsID, pstrExch, pstrToken)

        If checkForFilter(pobjRecordHelper) Then
            Dim lstrFullData As String = ""
            Try
                Dim blnResubscribeDone As Boolean = False
                Dim blnAddEntryDone As Boolean = False
                Dim lintBrClosCount As Short = 0
                Dim lobjRecDatahelper As RecordHelper
                ' check for first record

                If ctlInheritedList.GetItemCount() <= 1 Then
                    ' With one row or fewer, the list is treated as empty: the raw data is
                    ' inserted first, then the full result set is reloaded and replaces the list
                    ' contents.
                    gfrmMDIMain.insertDataIntoTables(pstrData, "82")
                    mobjNetPositionScreen.ProcessHeaderData(strWhereClause, Nothing)
                    lstrFullData = mobjNetPositionScreen.FullData
                    lobjBroadRefRecordHelper = New RecordHelper(lstrFullData)
                    ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                    FetchStatusData()
                    lobjRecDatahelper = New RecordHelper(pstrData)
                    ' The open message is keyed as token^exchange^field 6 of the first record of
                    ' the incoming data.
                    SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & lobjRecDatahelper.getField(0, 6))
                    lobjRecDatahelper = Nothing
                    ctlInheritedList.RefreshRow(0)
                    ' Returning here skips the second-pass check below.
                    Return
                Else
                    ' lintBrClosCount is tested after this call; a value of 2 triggers a second
                    ' recalculation with the flag set to True.
                    lobjRecDatahelper = ReCalculateValues(pstrData, False, lintBrClosCount)

                    mobjNetPositionScreen.ProcessHeaderData(strWhereClause, lobjRecDatahelper)
                    lstrFullData = mobjNetPositionScreen.FullData

                    addUpdEntryForLDB(lstrFullData, pstrUsID, pstrExch, pstrToken, pstrData, strWhereClause, 1)

                End If
                ' The row is recalculated and written a second time through the same where-clause.
                If lintBrClosCount = 2 Then
                    lobjRecDatahelper = ReCalculateValues(pstrData, True, lintBrClosCount)
                    mobjNetPositionScreen.ProcessHeaderData(strWhereClause, lobjRecDatahelper)
                    lstrFullData = mobjNetPositionScreen.FullData

                    addUpdEntryForLDB(lstrFullData, pstrUsID, pstrExch, pstrToken, pstrData, strWhereClause, 1)
                End If

            Catch ex As Exception
                Logger.WriteLog("Error in NetPosition Refresh for " & pstrData & ex.Message)
            End Try
        Else
            ' mstrFilterParam must hold at least five entries; otherwise the index error is caught
            ' in AutoRefreshNetBook.
            Logger.WriteLog("By passed filter in Net Position for ." & pstrData)
            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
        End If

    End Sub

    ''' <summary>
    ''' Fetches from the server instead of the local database, falling back to a full synchronous
    ''' fetch whenever the incremental write reports failure.
    ''' </summary>
    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        If checkForFilter(pobjRecordHelper) Then
            Dim lstrFullData As String = ""
            Try
                Dim blnResubscribeDone As Boolean = False
                Dim blnAddEntryDone As Boolean = False
                Dim lintBrClosCount As Short = 0
                Dim lobjRecHelper As RecordHelper
                ' check for first record
                If ctlInheritedList.GetItemCount() <= 1 Then

                    ' The server request key is user^exchange^token.
                    lstrFullData = GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                    addUpdEntry(lstrFullData, pstrUsID & "^" & pstrExch & "^" & pstrToken, "", "", True, 2)
                    Return
                Else
                    lobjRecHelper = ReCalculateValues(pstrData, False, lintBrClosCount)
                    lstrFullData = getDataString(lobjRecHelper)
                    ' A False result means the row could not be updated in place, which forces the
                    ' synchronous fetch below.
                    blnAddEntryDone = addUpdEntry(lstrFullData, pstrUsID, pstrExch, pstrToken, False, 1)

                End If

                ' Fallback: the filter parameters are reset to this update's keys before fetching,
                ' so the server returns just this position.
                If blnAddEntryDone = False Then
                    SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                    lstrFullData = GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                    addUpdEntry(lstrFullData, pstrUsID, pstrExch, pstrToken, True, 2)
                    Dim lstrToken As String = pobjRecordHelper.getField(0, 6)
                    ' Unlike the local path, field 6 is read from pobjRecordHelper rather than
                    ' from pstrData.
                    SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & lstrToken)
                End If

                ' The second pass repeats the same recalculate, write and fallback sequence with
                ' the flag set to True.
                If lintBrClosCount = 2 Then
                    lobjRecHelper = ReCalculateValues(pstrData, True, lintBrClosCount)
                    lstrFullData = getDataString(lobjRecHelper)
                    blnAddEntryDone = addUpdEntry(lstrFullData, pstrUsID, pstrExch, pstrToken, False, 1)
                    If blnAddEntryDone = False Then
                        SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                        lstrFullData = GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                        addUpdEntry(lstrFullData, pstrUsID & "^" & pstrExch & "^" & pstrToken, "", "", True, 2)
                        Dim lstrToken As String = pobjRecordHelper.getField(0, 6)
                        SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & lstrToken)
                    End If

                End If

            Catch ex As Exception
                Logger.WriteLog("Error in NetPosition Refresh for " & ex.Message)
            End Try
        Else
            Logger.WriteLog("By passed filter in Net Position for ." & pstrData)
            Logger.WriteLog("Filter 1" & mstrFilterParam(0))
            Logger.WriteLog("Filter 2" & mstrFilterParam(1))
            Logger.WriteLog("Filter 3" & mstrFilterParam(2))
            Logger.WriteLog("Filter 4" & mstrFilterParam(3))
            Logger.WriteLog("Filter 5" & mstrFilterParam(4))
        End If

    End Sub



    ''' <summary>
    ''' clears the global variables related to net position
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub clearGlobals()
        ' Quantities, values, averages and profit figures are all zeroed together, so the next
        ' accumulation starts from zero.
        mlngBuyQty = 0
        mlngSellQty = 0
        mdblBuyVal = 0
        mdblSellVal = 0
        mdblAvgBprice = 0
        mdblAvgSPrice = 0
        mlngBroadLot = 0
        mlngBuytrdlmtQty = 0
        mlngSelltrdlmtQty = 0

        mdblPL = 0
        mSdNetAmnt = 0
        mSdNetQty = 0
        mdblCFVal = 0
        mdblCfApr = 0
        mlngCfQty = 0
    End Sub


End Class

' Handles part of a multi-leg market watch form: index enums for its records, callback signatures,
' and context-menu handlers that turn the selected leg key into a script, then open a
' corporate-action web report, an alert editor or the option aid. MessageConverter gathers the
' message positions used by the columns of every open market watch into a "~"-joined structure. It
' queues that structure when sent and makes it current when a reply confirms it.
' ConstructFull61Message then uses the current structure to spread each compact "|" broadcast into
' a fixed-width full message. GetNewMessageStructure and NewMsgStructureSent must run on the same
' instance, because the second reads the string the first stored.
Imports Utilities.MiscellaneousFunctions
Imports Utilities.DateTimeFunctions

Imports BOLT_USER_CONFIGURATION = BoltUserConfiguration
Imports RecordSplitter
Imports MultiLegMW
Imports MultiLegMW.MultiLegMW
Imports Utilities
Imports Constants.General
Imports CommonDialog
Imports Infrastructure


Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Custom Declarations"

    ''' <summary>
    ''' Size is the last member, so its value (3) is the count of the fields before it.
    ''' </summary>
    Private Enum CompactFile
        Exchange
        Market
        Token
        Size
    End Enum
    ''' <summary>
    ''' Size evaluates to 8, the number of scrip fields listed before it.
    ''' </summary>
    Private Enum ScripFile
        Exchanage
        Market
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        Size
    End Enum
    ''' <summary>
    ''' ARRAY_SIZE is 12, one past LegId, so it can size an array indexed by these members.
    ''' </summary>
    Private Enum Parameters
        MWTMWID
        Segment
        Exchange
        Token
        Symbol
        Series
        InstrumentName
        ExpiryDate
        StrikePrice
        OptionType
        RowNo
        LegId
        ARRAY_SIZE
    End Enum

    ''' <summary>
    ''' SIZE is 14, the count of column attributes, usable as an array length.
    ''' </summary>
    Public Enum MW_COLUMN_INFO
        MWFID
        MWFFieldId
        MWFLegId
        MWFPosition
        SFDisplayName
        FormulaText
        MWFFIELD3
        SFTypeAlign
        SFTypeHidden
        SFDataType
        SFPosition
        MWFSortOrder
        MWFSortSequence
        MWFROWSTATE
        SIZE
    End Enum
    ''' <summary>
    ''' SIZE is 5, one past RowState.
    ''' </summary>
    Public Enum MW_TOKEN_INFO
        Id
        ExchangeId
        SegmentId
        Token
        RowState
        SIZE
    End Enum

    ''' <summary>
    ''' SIZE is 19, one past MWSortFrequency.
    ''' </summary>
    Public Enum MW_INFO
        MWID
        MWUSID
        MWName
        MWSegmentId
        MWFormat
        MWCreatedBy
        MWCreatedAt
        MWLastUpdatedBy
        MWLastUpdatedAt
        MWFIELD1
        MWFIELD2
        MWFIELD3
        MWFIELD4
        MWROWSTATE
        MWType
        MWAdmin
        MWNoOfLegs
        MWSortType
        MWSortFrequency
        SIZE
    End Enum

    ''' <summary>
    ''' Callback signatures taking a single flag or a key string.
    ''' </summary>
    Public Delegate Sub TitleBarDisplayEventHandler(ByVal PblnDisplayTitleBar As Boolean)
    Public Delegate Sub HeaderDisplayEventHandler(ByVal pblnShowHeader As Boolean)
    Public Delegate Sub OnScriptsAddedEventHandler(ByVal pstrKeys As String)

#End Region

#Region "Shared Functions..."
    ''' <summary>
    ''' Returns the ZALVITRO token or the NSE symbol for the selected leg, and empty for any other
    ''' exchange, for a missing row or selection, or on any exception. The exchange id is written
    ''' back before the lookup, so callers get it even when the result is empty.
    ''' </summary>
    Private Function GetScriptCode(ByRef pintExchangeId As Int32) As String

        Try
            If ctlMarketWatchControl.GetRowInfo(mintSelectedRow) Is Nothing Then Return String.Empty

            Dim lstrSelectedLegsKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
            Dim strSelectedLegsKey As String() = Nothing
            If lstrSelectedLegsKey Is Nothing Then Return String.Empty
            ' The leg key is "^"-separated: part 0 is parsed as the Long id, part 1 as the
            ' exchange id, part 2 as the Int passed third to GetScript.
            strSelectedLegsKey = lstrSelectedLegsKey.Split("^"c)
            ' A key with fewer than two parts or a non-numeric exchange throws here and lands in
            ' the Catch, returning empty with the exchange id left unset.
            pintExchangeId = CInt(strSelectedLegsKey(1))

            If strSelectedLegsKey(1) = EX_ZALVITRO_VALUE Then
                Dim lobjBScript As SecurityBase = CType(gobjUtilityScript.GetScript(CInt(strSelectedLegsKey(1)), CLng(strSelectedLegsKey(0)), CInt(strSelectedLegsKey(2))), SecurityBase)
                ' If GetScript returns Nothing, reading Token throws inside the Try, so the caller
                ' gets an empty string.
                Return CStr(lobjBScript.Token)

            ElseIf strSelectedLegsKey(1) = EX_NSE_VALUE Then
                Dim lobjNScript As SecurityBase = CType(gobjUtilityScript.GetScript(CInt(strSelectedLegsKey(1)), CLng(strSelectedLegsKey(0)), CInt(strSelectedLegsKey(2))), SecurityBase)
                Return lobjNScript.Symbol
            End If
            Return String.Empty

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

#End Region

#Region "Context Menu Events "

    Private Sub mntAnnouncements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAnnouncements.Click

        Dim lintExchange As Int32
        ' GetScriptCode fills lintExchange through ByRef; an empty result means there is no
        ' ZALVITRO/NSE script, so no report is opened.
        Dim lstrSymbol As String = GetScriptCode(lintExchange)
        If String.IsNullOrEmpty(lstrSymbol) Then Exit Sub
        modMDI.OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Announcements", lintExchange, lstrSymbol, ""), "")

    End Sub

    ''' <summary>
    ''' Same pattern as the Announcements handler; only the report name passed to
    ''' GetCorporateActionLink differs.
    ''' </summary>
    Private Sub mntBoardMeetings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBoardMeetings.Click
        Dim lintExchange As Int32
        Dim lstrSymbol As String = GetScriptCode(lintExchange)
        If String.IsNullOrEmpty(lstrSymbol) Then Exit Sub
        modMDI.OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Board Meetigs", lintExchange, lstrSymbol, ""), "")
    End Sub

    Private Sub mntShareholdingpattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntShareholdingpattern.Click
        Dim lintExchange As Int32
        Dim lstrSymbol As String = GetScriptCode(lintExchange)
        If String.IsNullOrEmpty(lstrSymbol) Then Exit Sub
        modMDI.OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Shareholding Pattern", lintExchange, lstrSymbol, ""), "")
    End Sub

    Private Sub mntFinancialResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntFinancialResults.Click
        Dim lintExchange As Int32
        Dim lstrSymbol As String = GetScriptCode(lintExchange)
        If String.IsNullOrEmpty(lstrSymbol) Then Exit Sub
        modMDI.OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Financial Results", lintExchange, lstrSymbol, ""), "")
    End Sub

    Private Sub mntCompanyAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntCompanyAddress.Click
        Dim lintExchange As Int32
        Dim lstrSymbol As String = GetScriptCode(lintExchange)
        If String.IsNullOrEmpty(lstrSymbol) Then Exit Sub
        modMDI.OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Company Address", lintExchange, lstrSymbol, ""), "")
    End Sub

    Private Sub mntTechnicalReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTechnicalReports.Click

        Dim objScript As SecurityBase
        ' Unlike the GetScriptCode handlers, this reads the key directly and does not check the
        ' selected row; it has no Try, so a key with fewer than three parts raises out of the
        ' handler.
        Dim strSelectedLegsKey As String = mobjMarketWatchHelper.getCurrentlySelectedLegsKey()
        If strSelectedLegsKey Is Nothing Then Exit Sub

        Dim strKeys() As String = strSelectedLegsKey.Split("^"c)


        ' Technical reports open only for ZALVITRO legs, and the full leg key is passed along with the
        ' symbol.
        If strKeys(1) = EX_ZALVITRO_VALUE Then
            objScript = CType(gobjUtilityScript.GetScript(CInt(strKeys(1)), CLng(strKeys(0)), CInt(strKeys(2))), SecurityBase)
            If Not objScript Is Nothing Then
                OpenWebReport(frmCorporateInfo.GetCorporateActionLink("Technical Report", CInt(strKeys(1)), objScript.Symbol, strSelectedLegsKey), objScript.Symbol)
            End If
        End If
    End Sub

    Private Sub mntAddAlert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddAlert.Click
        Dim lstrMWkey As String = ctlMarketWatchControl.GetCurrentKey()
        Dim lfrmUserAlerts As frmUserAlerts
        Dim lstrAlertKey As String
        lstrAlertKey = gobjUserAlertController.ConvertMWKeyTo_AlertKey(lstrMWkey)
        lfrmUserAlerts = New frmUserAlerts()

        ' Membership is tested with the raw market-watch key, while the existing alert id is
        ' looked up with the converted alert key.
        If gobjUserAlertController.TokenColl().Contains(lstrMWkey) Then
            lfrmUserAlerts.UserAlertId = CStr(gobjUserAlertController.GetAlertID_FromKey(lstrAlertKey))
        Else
            ' With no existing alert the form opens in add mode and gets the converted key to
            ' prefill.
            lfrmUserAlerts.UserAlertId = CStr(ADD_MODE)
            lfrmUserAlerts.Key = lstrAlertKey
        End If

        If gblnMDIChild Then
            lfrmUserAlerts.Owner = Me
        End If
        lfrmUserAlerts.Show()
    End Sub

    Private Sub mntOpenOptionAid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntOpenOptionAid.Click

        ' Only markets whose value is above SELRANEX_EQUITY_VALUE are accepted; the contract comes
        ' from the global FNO exchange, token and segment, not from the selected row.
        If GetValue("MARKET") > SELRANEX_EQUITY_VALUE Then
            Dim lobjContract As ContractBase = Nothing
            lobjContract = CType(gobjUtilityScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(gstrFNOExchange)), glngFNOToken, gintCurrentSegment), ContractBase)
            ' An empty or "XX" option type marks a non-option contract, which gets the prompt
            ' below.
            If Not lobjContract Is Nothing AndAlso lobjContract.OptionType <> "" AndAlso lobjContract.OptionType <> "XX" Then
                ' A single shared option aid window is kept; once it exists it is only brought to
                ' front, so setExchangeMarket is not called again and it keeps its earlier
                ' contract.
                If gfrmOptionAid Is Nothing Then
                    gfrmOptionAid = New frmOptionAid()
                    If gblnMDIChild Then
                        gfrmOptionAid.Owner = Me
                        gfrmOptionAid.IS_OpenInTab = False
                    End If

                    gfrmOptionAid.Show()
                    ' The key passed is built as id^exchange^market, the same "^" layout as a leg
                    ' key.
                    gfrmOptionAid.setExchangeMarket(lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId, lobjContract)
                Else
                    gfrmOptionAid.BringToFront()
                End If

            Else
                MyMessage.Show("Please select an Option Contract.", gstrMyTitle, Me.Text, CustomDialogIcons.igMessage)
            End If
        Else
            MyMessage.Show("Option Aid Only Works For Option Derivative Contracts.", gstrMyTitle, Me.Text, CustomDialogIcons.igMessage)
        End If

    End Sub

#End Region

End Class

Public Class MessageConverter

    'this class will take care of Maintaining MessageStructures of all MarketWatches
    Private mstrMessage As String = ""
    ''' <summary>
    ''' The "~"-separated position list that ConstructFull61Message uses to place compact fields.
    ''' </summary>
    Public Shared mstrCurrentMsgStructure As String = ""
    ''' <summary>
    ''' Structures sent and awaiting a reply, oldest first; callers lock on the queue object itself.
    ''' </summary>
    Private Shared mobjMessageStructureQueue As New Queue
    Private Shared ReadOnly mobjCurrentMsgStructureLock As New Object

    Public Shared ReadOnly Property CURRENT_MSG_STRUCTURE() As String
        Get
            Return mstrCurrentMsgStructure
        End Get
    End Property

    ''' <summary>
    ''' Builds a sorted, distinct list of message positions from every open market watch's columns
    ''' and returns it "~"-joined, or "" when none exist or any position fails to parse.
    ''' </summary>
    Public Function GetNewMessageStructure() As String
        Dim llstMessageStruct As New Hashtable
        Dim llstIndexes As New ArrayList
        Dim llngCounter As Integer

        Dim lstrNewMsg As String = ""
        Dim lstrbMessage As New Text.StringBuilder
        Try
            For lintMWCounter As Integer = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch(lintMWCounter) Is Nothing AndAlso Not gfrmMarketWatch(lintMWCounter).IsDisposed Then
                    Dim lMW_Columns_Array() As MultiLegMW.MWColumn
                    lMW_Columns_Array = gfrmMarketWatch(lintMWCounter).ctlMarketWatchControl.MW_Columns_Array
                    If Not lMW_Columns_Array Is Nothing Then
                        For mColumnCounter As Integer = 0 To lMW_Columns_Array.Length - 1
                            ' Positions of 37 or more are left out of the structure.
                            If Integer.Parse(lMW_Columns_Array(mColumnCounter).PositionInMessage) < Integer.Parse(37) Then
                                ' The Hashtable is used as a set, with each position as both key
                                ' and value, so duplicates across forms collapse.
                                If Not llstMessageStruct.Contains(Integer.Parse(lMW_Columns_Array(mColumnCounter).PositionInMessage)) Then
                                    llstMessageStruct.Add(Integer.Parse(lMW_Columns_Array(mColumnCounter).PositionInMessage), Integer.Parse(lMW_Columns_Array(mColumnCounter).PositionInMessage))
                                End If
                            End If
                        Next mColumnCounter
                    End If
                End If
            Next

            ' When any column position was found, positions 0 to 4 are always included. For
            ' example, columns at 7, 3, 12 and 40 give "0~1~2~3~4~7~12".
            If llstMessageStruct.Count > 0 Then
                If Not llstMessageStruct.Contains(Integer.Parse(0)) Then
                    llstMessageStruct.Add(Integer.Parse(0), Integer.Parse(0))
                End If
                If Not llstMessageStruct.Contains(Integer.Parse(1)) Then
                    llstMessageStruct.Add(Integer.Parse(1), Integer.Parse(1))
                End If
                If Not llstMessageStruct.Contains(Integer.Parse(2)) Then
                    llstMessageStruct.Add(Integer.Parse(2), Integer.Parse(2))
                End If
                If Not llstMessageStruct.Contains(Integer.Parse(3)) Then
                    llstMessageStruct.Add(Integer.Parse(3), Integer.Parse(3))
                End If
                If Not llstMessageStruct.Contains(Integer.Parse(4)) Then
                    llstMessageStruct.Add(Integer.Parse(4), Integer.Parse(4))
                End If
            End If

            For Each llngCounter In llstMessageStruct.Keys
                llstIndexes.Add(llngCounter)
            Next
            ' Keys are Integers, so the sort is numeric, giving 2 before 12.
            llstIndexes.Sort()

            For i As Integer = 0 To llstIndexes.Count - 1
                If i > 0 Then
                    lstrbMessage.Append("~")
                End If
                lstrbMessage.Append(llstIndexes(i))
            Next

            lstrNewMsg = lstrbMessage.ToString()
            ' An empty result leaves the previously stored structure in place.
            If lstrNewMsg.Trim.Length > 0 Then
                mstrMessage = lstrbMessage.ToString()
            End If

            Return lstrNewMsg

        Catch ex As Exception
            Logger.WriteLog("Error while constucting  New Message ." & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Call after the structure from GetNewMessageStructure has been sent; an empty stored
    ''' structure is neither adopted nor queued.
    ''' </summary>
    Public Sub NewMsgStructureSent()
        Logger.WriteLog("NewMsgStructureSent : " & mstrMessage)
        ' On the first send there is no current structure yet, so it is adopted at once and
        ' compact broadcasts can be expanded before any reply.
        If mstrCurrentMsgStructure.Trim.Length = 0 Then
            'means initial message structure
            If mstrMessage.Trim.Length > 0 Then
                SyncLock mobjCurrentMsgStructureLock
                    mstrCurrentMsgStructure = mstrMessage
                End SyncLock
            End If
        End If
        'whether initial or new message send enqueue
        If mstrMessage.Trim.Length > 0 Then
            SyncLock mobjMessageStructureQueue
                mobjMessageStructureQueue.Enqueue(mstrMessage)
            End SyncLock

        End If
    End Sub

    ''' <summary>
    ''' Applies the structure confirmed by a reply. If it matches the queue head, that entry is
    ''' dequeued and becomes current. Otherwise the reply text becomes current and the queue is left
    ''' unchanged. For example, with queue ["0~1~2~3~4~7", "0~1~2~3~4~9"], a reply "0~1~2~3~4~7 "
    ''' trims to the head and is dequeued. A reply "0~1~2~3~4~9" is adopted directly, and both
    ''' entries stay queued.
    ''' </summary>
    Public Shared Sub SetNew61MsgStructureAsCurrent(ByVal pstrNew61MsgStruct As String)
        If Not mobjMessageStructureQueue Is Nothing Then
            SyncLock mobjMessageStructureQueue
                Dim lstrNext As String = Nothing
                If mobjMessageStructureQueue.Count > 0 Then lstrNext = CStr(mobjMessageStructureQueue.Peek)
                SyncLock mobjCurrentMsgStructureLock
                    ' Only the reply is trimmed before comparing; an empty queue leaves lstrNext
                    ' as Nothing, so any reply is adopted directly.
                    If Not pstrNew61MsgStruct.Trim.Equals(lstrNext) Then
                        'handle the case if we have popped an incorrect message when another response  was awaited
                        mstrCurrentMsgStructure = pstrNew61MsgStruct
                    Else
                        mstrCurrentMsgStructure = CStr(mobjMessageStructureQueue.Dequeue)
                    End If
                End SyncLock
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Expands a compact "|" message into a 78-field message, index 0 to 77, using the current
    ''' structure to map each compact field to its full position.
    ''' </summary>
    Public Shared Function ConstructFull61Message(ByVal pstrSmallMessage As String) As String
        Dim lstrMsgStructure() As String
        Dim lstrFullMessage As String
        Dim lstrFullFields(77) As String
        Dim lstrSmallFields() As String
        Dim lintCounter As Integer

        lstrSmallFields = pstrSmallMessage.Trim.Split("|"c)
        lstrMsgStructure = mstrCurrentMsgStructure.Trim.Split("~"c)

        ' A field count that differs from the structure's position count makes the message return
        ' unchanged, with logging.
        If lstrMsgStructure.Length <> lstrSmallFields.Length Then
            Logger.WriteLog("ConstructFull61Message() : Msg Length received as Broadcast does not match with Msg Struct length.")
            Logger.WriteLog("CurrentMsgStructure " & mstrCurrentMsgStructure)
            Logger.WriteLog("SmallMessage" & pstrSmallMessage)
            Return pstrSmallMessage
        End If

        ' A message that already has 77 or more fields is treated as full and returned as is.
        If lstrSmallFields.Length >= 77 Then
            Return pstrSmallMessage
        End If

        For lintCounter = 0 To lstrMsgStructure.Length - 1
            ' Since the two lengths are equal, only the middle test can fail; it skips positions
            ' above 77.
            If lintCounter <= lstrMsgStructure.Length - 1 AndAlso CDbl(lstrMsgStructure(lintCounter)) <= lstrFullFields.Length - 1 AndAlso lintCounter <= lstrSmallFields.Length - 1 Then
                lstrFullFields(CInt(lstrMsgStructure(lintCounter))) = lstrSmallFields(lintCounter)
            End If
        Next

        ' Slots no position mapped are Nothing and join as empty. For example, structure
        ' "0~1~2~3~4~7" and message "a|b|c|d|e|f" give "a|b|c|d|e|||f" followed by 70 empty
        ' fields.
        lstrFullMessage = String.Join("|", lstrFullFields)
        Return lstrFullMessage
    End Function
End Class

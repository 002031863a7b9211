' Adds scrips to the multi-leg market watch and builds the row text for them, either locally or
' through the server. ReceiveSelectedScript takes search results meant for this form and passes
' them to AddSearchedScrips, which walks the chosen contracts and skips duplicates. For local or
' temporary watches it builds MarketWatchToken collections and saves them through
' mobjMarketWatchController; otherwise it builds parallel name/value arrays for
' "/AddArbitrageMarketWatchTokens". In both cases the reply goes to mobjMarketWatchHelper.AddRow.
' The methods share mobjSearchedScript (set per item, then cleared), mintMaxRowEver and
' mobjMWTokenCollection. Get61MessageFromLocal formats one pipe-separated tick row for a token
' from the screen field layout and the script's details.
Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region " Declarations "
#Region " Variables "


#End Region
#End Region

    ''' <summary>
    ''' Returns a "|"-joined row of 78 slots, indices 0 to 77. Slots 0 to 4 hold the message id, an
    ''' empty slot, exchange, segment and token. Screen field slots get defaults by data type, and
    ''' descriptive slots are filled from the script only up to the highest screen field position.
    ''' If anything throws inside the Try, the failure is logged and an empty string is returned.
    ''' </summary>
    Public Shared Function Get61MessageFromLocal(ByRef pobjMarketWatchController As LDB.LocalMarketWatch.MarketWatchController, ByRef pobjMWToken As LDB.LocalMarketWatch.MarketWatchToken, Optional ByVal pblnAddBlankRow As Boolean = False) As String
        Dim lstrTickInfo As String = ""

        Dim lintMaxUsedFieldPosition As Integer
        ' Holds one position per screen field and is sorted below, so the last element is the
        ' highest position in use.
        Dim lintScreenFieldsPositionHash(pobjMarketWatchController.ScreenFieldsHash.Count - 1) As Integer

        Dim lintCnt As Integer = 0 'variable added to set the counter before the code execution bcos using variable declared in For range is giving wrong results.
        For lintCnt = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
            lintScreenFieldsPositionHash(lintCnt) = DirectCast(pobjMarketWatchController.ScreenFieldsArray.Item(lintCnt), LDB.LocalDb.Screen.ScreenField).Position
        Next

        ' Ascending sort puts the largest position last. For example, positions {5, 37, 12} sort
        ' to {5, 12, 37}, so the maximum is 37: slot 37 gets the symbol, but slots 38 and up stay
        ' unfilled.
        Array.Sort(Of Integer)(lintScreenFieldsPositionHash)
        lintMaxUsedFieldPosition = lintScreenFieldsPositionHash(lintScreenFieldsPositionHash.Length - 1)

        ' Indices 0 to 77 give 78 slots. String.Join writes any slot left as Nothing as an empty
        ' field, so the field count stays fixed.
        Dim pstrTick47Info(77) As String ' change for tick table changes (increase the size by increasing the no of remaining positions for new fields).. 
        Try
            Dim pintCnt As Integer 'variable added to set the counter before the code execution bcos using variable declared in For range is giving wrong results.
            Dim lobjCurrentScreenField As LDB.LocalDb.Screen.ScreenField
            ' A negative token forces the blank-row path, which empties every screen field slot
            ' instead of writing defaults.
            If pobjMWToken.Token < 0 Then
                pblnAddBlankRow = True
            End If
            For pintCnt = 0 To pobjMarketWatchController.ScreenFieldsArray.Count - 1
                lobjCurrentScreenField = DirectCast(pobjMarketWatchController.ScreenFieldsArray.Item(pintCnt), LDB.LocalDb.Screen.ScreenField)

                ' Blank rows empty each field's slot whatever its data type. Otherwise only
                ' positions 1 to 77 are written: types 1 and 6 give "", type 2 gives "0" and type
                ' 3 gives "0.00". Any other type leaves the slot as Nothing.
                If pblnAddBlankRow = True Then
                    pstrTick47Info(lobjCurrentScreenField.Position) = ""
                ElseIf lobjCurrentScreenField.Position > 0 AndAlso lobjCurrentScreenField.Position <= 77 Then
                    If lobjCurrentScreenField.DataType = 1 OrElse lobjCurrentScreenField.DataType = 6 Then 'Added datatype date and time 
                        pstrTick47Info(lobjCurrentScreenField.Position) = ""
                    ElseIf lobjCurrentScreenField.DataType = 2 Then
                        pstrTick47Info(lobjCurrentScreenField.Position) = "0"
                    ElseIf lobjCurrentScreenField.DataType = 3 Then
                        pstrTick47Info(lobjCurrentScreenField.Position) = "0.00"
                    End If
                End If
            Next
            ' The header slots are written after the loop, so they override any default a screen
            ' field placed at positions 0 to 4.
            pstrTick47Info(0) = Constants.MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT
            pstrTick47Info(1) = ""
            pstrTick47Info(2) = pobjMWToken.ExchangeId
            pstrTick47Info(3) = pobjMWToken.SegmentId
            pstrTick47Info(4) = pobjMWToken.Token
            ' The script is looked up by exchange, token and segment. When none is found, the row
            ' carries only the header and the default slots.
            Dim lobjSTock As Utilities.IScript = modMDI.gobjUtilityScript.GetScript(pobjMWToken.ExchangeId, pobjMWToken.Token, pobjMWToken.SegmentId)

            If Not lobjSTock Is Nothing Then
                ' Each descriptive slot is guarded against the highest used position, not an exact
                ' match. So slot 37 is filled whenever any field sits at 37 or beyond.
                If lintMaxUsedFieldPosition >= 37 Then
                    ' Currency segment rows show the script's Name in slot 37; every other segment
                    ' shows its Symbol.
                    If pobjMWToken.SegmentId = Constants.General.SELRANEX_CURRENCY_VALUE Then
                        pstrTick47Info(37) = lobjSTock.Name
                    Else
                        pstrTick47Info(37) = lobjSTock.Symbol
                    End If
                End If
                If lintMaxUsedFieldPosition >= 48 Then
                    pstrTick47Info(48) = modMDI.gobjUtilityEMS.GetExchangeString(lobjSTock.ExchangeId.ToString)
                End If
                If lintMaxUsedFieldPosition >= 49 Then
                    pstrTick47Info(49) = modMDI.gobjUtilityEMS.GetMarketString(lobjSTock.MarketId)
                End If
                If lintMaxUsedFieldPosition >= 57 Then
                    ' Slot 57 holds a caret-joined key. Markets above SELRANEX_EQUITY_VALUE use
                    ' the script's Token as its first part, and all others use its Id. For
                    ' example, Id 5, exchange 1, market 2 gives "5^1^2" when market 2 is not above
                    ' that constant.
                    If lobjSTock.MarketId > Constants.General.SELRANEX_EQUITY_VALUE Then
                        pstrTick47Info(57) = lobjSTock.Token & "^" & lobjSTock.ExchangeId & "^" & lobjSTock.MarketId
                    Else
                        pstrTick47Info(57) = lobjSTock.Id & "^" & lobjSTock.ExchangeId & "^" & lobjSTock.MarketId
                    End If
                End If
                ' This is a type-compatibility test, so an object of a type derived from
                ' SecurityBase or ContractBase also takes the matching branch for fields 38
                ' to 53.
                If TypeOf lobjSTock Is Utilities.SecurityBase Then
                    Dim pobjSecurityBase As Utilities.SecurityBase
                    pobjSecurityBase = DirectCast(lobjSTock, Utilities.SecurityBase)
                    If lintMaxUsedFieldPosition >= 38 Then
                        pstrTick47Info(38) = pobjSecurityBase.Series
                    End If
                    ' Slot 44 gets Group only for a ZALVITROSecurity on the ZALVITRO exchange.
                    ' Other securities get an explicit empty slot there.
                    If pobjMWToken.ExchangeId = Constants.General.EX_ZALVITRO_VALUE AndAlso TypeOf pobjSecurityBase Is Utilities.ZALVITROSecurity Then
                        If lintMaxUsedFieldPosition >= 44 Then
                            pstrTick47Info(44) = DirectCast(pobjSecurityBase, Utilities.ZALVITROSecurity).Group
                        End If
                    Else
                        If lintMaxUsedFieldPosition >= 44 Then
                            pstrTick47Info(44) = ""
                        End If
                    End If
                    If lintMaxUsedFieldPosition >= 45 Then
                        pstrTick47Info(45) = pobjSecurityBase.Name
                    End If

                ElseIf TypeOf lobjSTock Is Utilities.ContractBase Then
                    Dim pobjContractBase As Utilities.ContractBase
                    pobjContractBase = lobjSTock
                    If lintMaxUsedFieldPosition >= 39 Then
                        pstrTick47Info(39) = pobjContractBase.InstrumentName
                    End If
                    If lintMaxUsedFieldPosition >= 40 Then
                        pstrTick47Info(40) = pobjContractBase.ExpiryDate
                    End If
                    If lintMaxUsedFieldPosition >= 41 Then
                        pstrTick47Info(41) = pobjContractBase.DisplayStrikePrice
                    End If
                    If lintMaxUsedFieldPosition >= 42 Then
                        pstrTick47Info(42) = pobjContractBase.OptionType
                    End If
                    If lintMaxUsedFieldPosition >= 46 Then
                        pstrTick47Info(46) = pobjContractBase.BoardLotQuantity
                    End If
                    If lintMaxUsedFieldPosition >= 53 Then
                        pstrTick47Info(53) = pobjContractBase.DisplayExpiryDate
                    End If
                    If lintMaxUsedFieldPosition >= 51 Then

                        pstrTick47Info(51) = pobjContractBase.PQFactor
                    End If
                    If lintMaxUsedFieldPosition >= 52 Then
                        pstrTick47Info(52) = pobjContractBase.TradingUnit
                    End If
                End If

            End If
            ' The join happens inside the Try, so a failure anywhere above leaves the method
            ' returning "".
            lstrTickInfo = String.Join("|", pstrTick47Info)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in Get61MessageFromLocal ")
        End Try
        Return lstrTickInfo
    End Function

    ''' <summary>
    ''' Builds a five-field "Id|Exchange|Segment|Token|RowState" string. The slots are pre-emptied
    ''' so the join never meets Nothing, and a failure logs the message and returns "".
    ''' </summary>
    Private Shared Function GetTokenInfo(ByRef pobjMWToken As LDB.LocalMarketWatch.MarketWatchToken) As String
        Dim lstrTokenInfo As String = ""
        Dim lstrToken(4) As String
        Try
            Dim pintCnt As Integer 'variable added to set the counter before the code execution bcos using variable declared in For range is giving wrong results.
            For pintCnt = 0 To lstrToken.Length - 1
                lstrToken(pintCnt) = ""
            Next
            lstrToken(0) = pobjMWToken.Id
            lstrToken(1) = pobjMWToken.ExchangeId
            lstrToken(2) = pobjMWToken.SegmentId
            lstrToken(3) = pobjMWToken.Token
            lstrToken(4) = pobjMWToken.RowState
            lstrTokenInfo = String.Join("|", lstrToken)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("GetTokenInfo : " & ex.Message)
        End Try
        Return lstrTokenInfo
    End Function

    ''' <summary>
    ''' Creates one token per leg of the scrip-add control, all on the same new row, and returns the
    ''' local row text for it. For example, three legs with MaxRow 10 give tokens on row 10 with
    ''' LegId 0, 1 and 2.
    ''' </summary>
    Public Sub SendInfoOnRowAdd(ByRef pstrReturnInfo As String)
        ' Fill in the Local Object and send the Response 

        Dim lblnSuccessFlag As Boolean
        Dim lintNewMaxRow As Integer

        Dim lobjMWTokenCollection As New LDB.LocalMarketWatch.MarketWatchTokensCollection
        lblnSuccessFlag = True

        ' RowNo is stored on the shared control before it is read back, so the control keeps the
        ' row number that the per-leg tokens use below.
        modMDI.gfrmScripAdd.getctlScript.RowNo = ctlMarketWatchControl.MaxRow
        lintNewMaxRow = modMDI.gfrmScripAdd.getctlScript.RowNo  ' this is the new row number

        ' GetExchange and GetMarket return display values, which GetExchangeId and GetMarketId
        ' turn into ids for the token.
        For lintCount As Integer = 0 To modMDI.gfrmScripAdd.getctlScript.NumberOfLegs - 1
            Dim lobjMWToken As New LDB.LocalMarketWatch.MarketWatchToken
            lobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            lobjMWToken.LegId = lintCount
            lobjMWToken.ExchangeId = modMDI.gobjUtilityEMS.GetExchangeId(modMDI.gfrmScripAdd.getctlScript.GetExchange(lintCount))
            lobjMWToken.SegmentId = modMDI.gobjUtilityEMS.GetMarketId(modMDI.gfrmScripAdd.getctlScript.GetMarket(lintCount))
            lobjMWToken.Token = modMDI.gfrmScripAdd.getctlScript.GetToken(lintCount)
            lobjMWToken.RowNumber = modMDI.gfrmScripAdd.getctlScript.RowNo
            lobjMWTokenCollection.Add(lobjMWToken)
        Next
        If lblnSuccessFlag = True Then
            mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokenCollection)
        End If
        ' Tokens are added to the controller and saved before GetAddedTokenForLocal builds the
        ' reply for that row.
        mobjMarketWatchController.SaveMarketWatchTokens()
        pstrReturnInfo = GetAddedTokenForLocal(lintNewMaxRow, False)
    End Sub

    ''' <summary>
    ''' Appends a leg-0 token for mobjSearchedScript to the form-level mobjMWTokenCollection and
    ''' advances the caller's row number through ByRef. Returns "" on success, or the duplicate
    ''' message without adding anything.
    ''' </summary>
    Private Function SendInfoOnAddRowFromSearchScriptNew(ByRef lintRowNo As Integer) As String

        Dim lblnSuccessFlag As Boolean
        lblnSuccessFlag = True
        Dim loobjMWToken As LDB.LocalMarketWatch.MarketWatchToken
        loobjMWToken = New LDB.LocalMarketWatch.MarketWatchToken()
        Dim lstrMessageBoxMessage As String = ""
        If mobjMarketWatchHelper.MaxLegs = 1 AndAlso Not mobjSearchedScript Is Nothing Then
            ' With only one leg, a script is a duplicate when its "Id^ExchangeId^MarketId" key is
            ' already in MW_Datahash.
            If mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                lstrMessageBoxMessage = "Script " & mobjSearchedScript.Symbol & " for Exchange  " & modMDI.gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & " is already present in leg 1 " & vbCrLf
                Return lstrMessageBoxMessage
            End If
        End If
        loobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
        loobjMWToken.LegId = 0
        loobjMWToken.ExchangeId = mobjSearchedScript.ExchangeId
        loobjMWToken.SegmentId = mobjSearchedScript.MarketId
        loobjMWToken.Token = mobjSearchedScript.Id
        loobjMWToken.RowNumber = lintRowNo
        mobjMWTokenCollection.Add(loobjMWToken)
        lintRowNo = lintRowNo + 1
        Return ""
    End Function

    ''' <summary>
    ''' Adds one row locally, using the grid's current MaxRow as its row number. A blank row gets
    ''' exchange and segment -1 and a token taken from mlngBlankRowImageIndex; a normal row gets
    ''' mobjSearchedScript's ids. The collection is saved, then pstrReturnInfo receives the row
    ''' text.
    ''' </summary>
    Private Sub SendInfoOnAddRowFromSearchScript(ByRef pstrReturnInfo As String, Optional ByVal pblnAddBlankRow As Boolean = False)

        Dim lblnSuccessFlag As Boolean
        Dim lintNewRowNo As Integer
        lblnSuccessFlag = True
        Dim loobjMWToken As LDB.LocalMarketWatch.MarketWatchToken
        Dim lobjMWTokenCollection As New LDB.LocalMarketWatch.MarketWatchTokensCollection
        loobjMWToken = New LDB.LocalMarketWatch.MarketWatchToken()
        lintNewRowNo = ctlMarketWatchControl.MaxRow

        If pblnAddBlankRow Then
            loobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            loobjMWToken.LegId = 0
            loobjMWToken.ExchangeId = -1
            loobjMWToken.SegmentId = -1
            ' The counter is decremented before use, so each blank row added gets a token value
            ' different from the previous one.
            mlngBlankRowImageIndex = mlngBlankRowImageIndex - 1
            loobjMWToken.Token = mlngBlankRowImageIndex
            loobjMWToken.RowNumber = lintNewRowNo
        Else
            loobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
            loobjMWToken.LegId = 0
            loobjMWToken.ExchangeId = mobjSearchedScript.ExchangeId
            loobjMWToken.SegmentId = mobjSearchedScript.MarketId
            loobjMWToken.Token = mobjSearchedScript.Id
            loobjMWToken.RowNumber = lintNewRowNo
        End If

        lobjMWTokenCollection.Add(loobjMWToken)
        If lblnSuccessFlag = True Then
            mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokenCollection)
        End If
        mobjMarketWatchController.SaveMarketWatchTokens()
        pstrReturnInfo = GetAddedTokenForLocal(lintNewRowNo, pblnAddBlankRow)
    End Sub

    ''' <summary>
    ''' Acts only on search results whose caller is this form, compared through the hash of the
    ''' window handle. Any error is shown in a dialog, and the cursor is reset whichever way the
    ''' method ends.
    ''' </summary>
    Public Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            ' A caller that is not a Form makes CType throw, and the Catch below reports that as a
            ' message.
            If Not e Is Nothing AndAlso Not e.Caller Is Nothing AndAlso CType(e.Caller, Form).Handle.GetHashCode.Equals(MyBase.Handle.GetHashCode) Then
                If Not e.Script Is Nothing Then
                    Me.AddSearchedScrips(e, Nothing, False)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.dlgCustomError)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds each contract from pobjContracts, or from e.Script when that is Nothing, as its own
    ''' single-leg row. Fixed watches refuse at once. Rows start at the grid's MaxRow for local or
    ''' temporary watches and at mintMaxRowEver otherwise. OnScriptsAdded is raised with the added
    ''' keys, and mobjMarketWatchHelper.AddRow receives the reply.
    ''' </summary>
    Public Sub AddSearchedScrips(ByVal e As Search.ISearchEventArgs, Optional ByVal pobjContracts As Utilities.ScriptCollection = Nothing, Optional ByVal pblnScripAddedFromAlert As Boolean = False)
        Dim lintRowNo As Integer
        If mblnISFixedMW Then
            MessageBox.Show("Addition Of Scrips Not Allowed.", "Fixed MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lintCurrentmaxRowNo As Integer
        Dim lintIDCnt As Integer
        Dim lintRowCount As Integer = 0
        Dim larrName As New ArrayList()
        Dim larrValue As New ArrayList()
        lintCurrentmaxRowNo = (ctlMarketWatchControl.MaxRow)
        Dim lstrAddRowReturnInfo As String
        Dim lobjMWTokenCollection As New LDB.LocalMarketWatch.MarketWatchTokensCollection
        Dim lobjContracts As Utilities.ScriptCollection
        ' e is read only when pobjContracts is Nothing, so callers passing contracts may pass e as
        ' Nothing.
        If Not pobjContracts Is Nothing Then
            lobjContracts = pobjContracts
        Else
            lobjContracts = e.Script
        End If
        If lobjContracts.Count > 0 Then
            Dim lstrMessageBoxMessage As String = ""
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                ' The local path resets the form-level mobjMWTokenCollection before the loop. It
                ' is the collection handed to MarketWatchToken.AddTokens after saving.
                mobjMWTokenCollection = New LDB.LocalMarketWatch.MarketWatchTokensCollection
                lintRowNo = ctlMarketWatchControl.MaxRow
            Else
                lintRowNo = mintMaxRowEver
            End If
            Dim mstrScriptsAdded As New Text.StringBuilder
            For lintCount As Integer = 0 To lobjContracts.Count - 1
                mobjSearchedScript = lobjContracts.Item(lintCount)

                ' A duplicate is reported and the existing row is selected through a Token-based
                ' key. The item is then skipped without using a row number, so later contracts
                ' stay on consecutive rows.
                If mobjMarketWatchHelper.MaxLegs = 1 AndAlso Not mobjSearchedScript Is Nothing Then  'when adding only one leg scrips,checking wether scrip already present in leg1
                    If mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                        MessageBox.Show("Scrip " & mobjSearchedScript.Symbol & " for Exchange  " & modMDI.gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & " is already present in leg 1 ", _
                        gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Dim lintrow As Integer = ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
                        ctlMarketWatchControl.OnItemClicked(lintrow, ctlMarketWatchControl.CurCol)
                        mobjSearchedScript = Nothing
                        Continue For
                    End If
                End If
                ' Scrips added from an alert bypass checkForMaxScrips. When that check returns
                ' True, only the current item is skipped. The per-watch cap instead ends the whole
                ' loop: starting two rows below MAX_MARKET_WATCH_TOKENS_PER_MW, only the next two
                ' accepted contracts are added.
                If pblnScripAddedFromAlert OrElse Not checkForMaxScrips() Then
                    If lintCurrentmaxRowNo >= MAX_MARKET_WATCH_TOKENS_PER_MW Then
                        Exit For
                    End If
                    ' Each added key is written as "Id^ExchangeId^MarketId~", so the event text
                    ' ends with a tilde.
                    mstrScriptsAdded.Append(mobjSearchedScript.Id)
                    mstrScriptsAdded.Append("^")
                    mstrScriptsAdded.Append(mobjSearchedScript.ExchangeId)
                    mstrScriptsAdded.Append("^")
                    mstrScriptsAdded.Append(mobjSearchedScript.MarketId)
                    mstrScriptsAdded.Append("~")

                    If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                        Dim lobjMWToken As New LDB.LocalMarketWatch.MarketWatchToken
                        lobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
                        lobjMWToken.LegId = 0
                        lobjMWToken.ExchangeId = (mobjSearchedScript.ExchangeId)
                        lobjMWToken.SegmentId = (mobjSearchedScript.MarketId)
                        lobjMWToken.Token = mobjSearchedScript.Id
                        lobjMWToken.RowNumber = lintRowNo
                        lobjMWToken.RowState = LDB.LocalMarketWatch.MarketWatchToken.RowStates.IsNewRow
                        lobjMWTokenCollection.Add(lobjMWToken)
                    Else
                        ' Server mode adds one group of names per contract, numbered by lintIDCnt,
                        ' with leg 0 values for the current row.
                        larrName.AddRange(GetNamesArray(lintIDCnt))
                        larrValue.AddRange(GetValueArray(0, False, lintRowNo))
                        lintIDCnt = lintIDCnt + 1
                    End If
                    ' The four counters advance together. mintMaxRowEver grows in both modes, so
                    ' later server additions continue past these rows.
                    lintRowNo = lintRowNo + 1
                    mintMaxRowEver = mintMaxRowEver + 1
                    lintRowCount = lintRowCount + 1
                    lintCurrentmaxRowNo = lintCurrentmaxRowNo + 1
                End If
                mobjSearchedScript = Nothing
            Next
            ' The event is raised only when at least one contract was accepted.
            If mstrScriptsAdded.ToString().Trim().Length > 0 Then
                RaiseEvent OnScriptsAdded(mstrScriptsAdded.ToString())
            End If
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokenCollection)
                mobjMarketWatchController.SaveMarketWatchTokens()
                ' MaxRow is read after SaveMarketWatchTokens, and the local reply is built from
                ' that value.
                lstrAddRowReturnInfo = GetAddedTokensForLocal(ctlMarketWatchControl.MaxRow)
                LDB.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokenCollection)
            Else
                ' Closes the request with rowcount (the number of rows added), MultiSelect "Y" and
                ' two empty name/value pairs. Names and values are added in step, so the two
                ' arrays stay aligned.
                larrName.Add("rowcount")
                larrValue.Add(CStr(lintRowCount))
                larrName.Add("MultiSelect")
                larrValue.Add("Y")
                larrName.Add("")
                larrValue.Add("")
                larrName.Add("")
                larrValue.Add("")

                lstrAddRowReturnInfo = GetDataFromServer("/AddArbitrageMarketWatchTokens", CType(larrName.ToArray(GetType(String)), String()), CType(larrValue.ToArray(GetType(String)), String()), False, Nothing, False, "")
            End If

            ' AddRow receives either the locally built text or the server reply, so both paths end
            ' in the same row update.
            mobjMarketWatchHelper.AddRow(lstrAddRowReturnInfo)

        End If
    End Sub

    ''' <summary>
    ''' Like AddSearchedScrips, but places contracts in pairs on shared rows, with option types
    ''' containing "C" on leg 1 and all others on leg 0. This path has no per-watch cap check and
    ''' raises no OnScriptsAdded event.
    ''' </summary>
    Public Sub AddScriptsToOptionChain(ByVal e As Search.ISearchEventArgs, Optional ByVal pobjContracts As Utilities.ScriptCollection = Nothing, Optional ByVal pblnScripAddedFromAlert As Boolean = False)
        Dim lintRowNo As Integer
        If mblnISFixedMW Then
            MessageBox.Show("Addition Of Scrips Not Allowed.", "Fixed MarketWatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim lintIDCnt As Integer
        Dim lintRowCount As Integer = 0
        Dim larrName As New ArrayList()
        Dim larrValue As New ArrayList()
        Dim lstrAddRowReturnInfo As String
        Dim lintAddedCount As Integer = 0
        Dim lobjMWTokenCollection As New LDB.LocalMarketWatch.MarketWatchTokensCollection
        Dim lobjContracts As Utilities.ScriptCollection
        If Not pobjContracts Is Nothing Then
            lobjContracts = pobjContracts
        Else
            lobjContracts = e.Script
        End If
        If lobjContracts.Count > 0 Then
            Dim lstrMessageBoxMessage As String = ""
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                mobjMWTokenCollection = New LDB.LocalMarketWatch.MarketWatchTokensCollection
                lintRowNo = ctlMarketWatchControl.MaxRow
            Else
                lintRowNo = mintMaxRowEver
            End If
            For lintCount As Integer = 0 To lobjContracts.Count - 1
                mobjSearchedScript = lobjContracts.Item(lintCount)


                If mobjMarketWatchHelper.MaxLegs = 1 AndAlso Not mobjSearchedScript Is Nothing Then  'when adding only one leg scrips,checking wether scrip already present in leg1
                    If mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                        MessageBox.Show("Scrip " & mobjSearchedScript.Symbol & " for Exchange  " & modMDI.gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & " is already present in leg 1 ", _
                        gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Dim lintrow As Integer = ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
                        ctlMarketWatchControl.OnItemClicked(lintrow, ctlMarketWatchControl.CurCol)
                        mobjSearchedScript = Nothing
                        Continue For
                    End If
                End If
                If pblnScripAddedFromAlert OrElse Not checkForMaxScrips() Then
                    If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                        Dim lobjMWToken As New LDB.LocalMarketWatch.MarketWatchToken
                        lobjMWToken.MarketWatchId = mobjMarketWatchController.MarketWatch.Id
                        ' Every contract must be a ContractBase for this cast. OptionType is
                        ' matched on a "C" anywhere in its text.
                        If DirectCast(mobjSearchedScript, Utilities.ContractBase).OptionType.Contains("C") Then
                            lobjMWToken.LegId = 1
                        Else
                            lobjMWToken.LegId = 0
                        End If
                        lobjMWToken.ExchangeId = (mobjSearchedScript.ExchangeId)
                        lobjMWToken.SegmentId = (mobjSearchedScript.MarketId)
                        lobjMWToken.Token = mobjSearchedScript.Id
                        lobjMWToken.RowNumber = lintRowNo
                        lobjMWToken.RowState = LDB.LocalMarketWatch.MarketWatchToken.RowStates.IsNewRow
                        lobjMWTokenCollection.Add(lobjMWToken)
                    Else
                        larrName.AddRange(GetNamesArray(lintIDCnt))
                        ' Server mode sends leg 0 values for every contract, while lintIDCnt
                        ' numbers the name groups.
                        larrValue.AddRange(GetValueArray(0, False, lintRowNo))
                        lintIDCnt = lintIDCnt + 1
                    End If
                    ' Contracts are taken in pairs. The first and second added share one row, the
                    ' third and fourth share the next, so the row number steps after every second
                    ' added contract. Five contracts fill rows N, N, N+1, N+1 and N+2 and send
                    ' rowcount 3. Skipped items do not count toward a pair.
                    lintAddedCount = lintAddedCount + 1
                    If lintAddedCount Mod 2 = 0 Then
                        lintRowNo = lintRowNo + 1
                        mintMaxRowEver = mintMaxRowEver + 1
                        lintRowCount = lintRowCount + 1
                    End If
                End If
                mobjSearchedScript = Nothing
            Next
            ' A trailing unpaired contract still occupies a row, so the counters step once more.
            ' mintMaxRowEver then points past it.
            If lintAddedCount Mod 2 <> 0 Then
                lintRowNo = lintRowNo + 1
                mintMaxRowEver = mintMaxRowEver + 1
                lintRowCount = lintRowCount + 1
            End If
            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                mobjMarketWatchController.MarketWatchTokens.Add(lobjMWTokenCollection)
                mobjMarketWatchController.SaveMarketWatchTokens()
                lstrAddRowReturnInfo = GetAddedTokensForLocal(ctlMarketWatchControl.MaxRow)
                ' The local path ends like AddSearchedScrips: save, build the reply from MaxRow,
                ' then pass the reset form-level collection to AddTokens.
                LDB.LocalMarketWatch.MarketWatchToken.AddTokens(gobjSQLLiteUserScreenFieldsCon, mobjMWTokenCollection)
            Else
                larrName.Add("rowcount")
                larrValue.Add(CStr(lintRowCount))
                larrName.Add("MultiSelect")
                larrValue.Add("Y")
                larrName.Add("")
                larrValue.Add("")
                larrName.Add("")
                larrValue.Add("")

                lstrAddRowReturnInfo = GetDataFromServer("/AddArbitrageMarketWatchTokens", CType(larrName.ToArray(GetType(String)), String()), CType(larrValue.ToArray(GetType(String)), String()), False, Nothing, False, "")
            End If

            mobjMarketWatchHelper.AddRow(lstrAddRowReturnInfo)

        End If
    End Sub


    ' Added lblnAddBlankRow instead of checking if lintNumberOfScripsAdded<=0
    Private Function SetData(Optional ByVal pblnAddBlankRow As Boolean = False) As Boolean

        ' Adds one row for mobjSearchedScript, or a blank row, through the local or the server
        ' path. Returns True only when the reply's first field equals SUCCESS_FLAG and AddRowsToMW
        ' has applied it. A duplicate, a Nothing reply or a failure flag returns False.
        Try
            Dim lblnPartialData As Boolean = False
            Dim lintCnt As Integer = 0
            Dim larrName As New ArrayList()
            Dim larrValue As New ArrayList()
            Dim lstrAddRowReturnInfo As String = ""

            ' Blank rows have no script key, so the duplicate check runs only for real scrips.
            If Not pblnAddBlankRow AndAlso mobjMarketWatchHelper.MaxLegs = 1 AndAlso Not mobjSearchedScript Is Nothing Then  'when adding only one leg scrips,checking wether scrip already present in leg1
                If mobjMarketWatchHelper.MW_Datahash.Contains(mobjSearchedScript.Id & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId) Then
                    MessageBox.Show("Scrip " & mobjSearchedScript.Symbol & " for Exchange  " & modMDI.gobjUtilityEMS.GetExchangeString(mobjSearchedScript.ExchangeId.ToString) & " is already present in leg 1 ", _
                    gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Dim lintrow As Integer = ctlMarketWatchControl.GetRowPositionOfKey(mobjSearchedScript.Token & "^" & mobjSearchedScript.ExchangeId & "^" & mobjSearchedScript.MarketId, 1)
                    ctlMarketWatchControl.OnItemClicked(lintrow, ctlMarketWatchControl.CurCol)
                    Return False
                End If
            End If

            If gblnMarketWatchLocal OrElse mblnIsTemporaryMarketWatch Then
                ' The local path fills lstrAddRowReturnInfo through its ByRef parameter.
                SendInfoOnAddRowFromSearchScript(lstrAddRowReturnInfo, pblnAddBlankRow)
            Else
                larrName.Add("rowcount")
                ' Here rowcount carries MaxLegs, and one name/value group is sent per leg. In the
                ' batch methods above, rowcount counts rows instead.
                larrValue.Add(mobjMarketWatchHelper.MaxLegs.ToString)

                For lintCnt = 0 To mobjMarketWatchHelper.MaxLegs - 1
                    larrName.AddRange(GetNamesArray(lintCnt))
                    larrValue.AddRange(GetValueArray(lintCnt, pblnAddBlankRow, Nothing))
                Next
                larrName.Add("")
                larrValue.Add("")
                larrName.Add("")
                larrValue.Add("")

                lstrAddRowReturnInfo = GetDataFromServer("/AddArbitrageMarketWatchTokens", CType(larrName.ToArray(GetType(String)), String()), CType(larrValue.ToArray(GetType(String)), String()), False, Nothing, False, "")
            End If

            If lstrAddRowReturnInfo IsNot Nothing Then
                ' getField(0, 0) reads the first field of the reply's first record, which holds
                ' the status flag.
                Dim lobjRecord As New RecordSplitter.RecordHelper(lstrAddRowReturnInfo)
                If lobjRecord.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                    Return False
                Else
                    AddRowsToMW(lstrAddRowReturnInfo)
                    Return True
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any failure is rethrown wrapped, with the original exception kept as the inner
            ' exception.
            Throw New Exception("Error while Addding Row in ScriptAddMultiLeggedControl ", ex)
        End Try

    End Function


End Class
